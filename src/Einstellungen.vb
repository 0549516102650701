Imports System.IO
Imports tools

Partial Public Class Einstellungen

    ''' <summary>
    ''' Runs the license DLL setup and sets the log path before anything else, so every helper built
    ''' afterwards logs to GlobalDefs.AppPathLog. The proxy settings, account data and license check
    ''' are created here. Ini and IniUsr are only created in the Load handler, so any code that
    ''' reads them must run after Load.
    ''' </summary>
    Public Sub New(ByVal ImageList As ImageList)

        tools.Lizenztool.InitializeDLL("YOUR-LICENSE-KEY")
        log.LogPfadFestlegen(GlobalDefs.AppPathLog)

        ImageListe = ImageList
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        ProxyIni = New IniProxy(GlobalDefs.AppPathLog)
        ' iniAcc supplies KontoName and Passwort to every HttpUebertragung and Aktivierung built
        ' later in this form.
        iniAcc = New IniLicAcc(GlobalDefs.LizenzdateiAccount, GlobalDefs.AppPathLog)

        Lizenzpruefung = New Lizenzpruefung

    End Sub
    ''' <summary>
    ''' The same image list is passed to every child dialog this form opens, so their icons come
    ''' from the caller's list.
    ''' </summary>
    Private ImageListe As ImageList
    ''' <summary>
    ''' Stays Nothing until Einstellungen_Load runs; btSpeichern_Click and btMasterKeyAendern_Click
    ''' depend on it.
    ''' </summary>
    Private Ini As IniSettings

    Private ProxyIni As IniProxy
    Private iniAcc As IniLicAcc
    Private IniUsr As IniLicUsr
    Private Lizenzpruefung As Lizenzpruefung

    Private Sub Einstellungen_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Ini and IniUsr must exist before Einstellungen_Laden runs at the end of this handler,
        ' because it reads both.
        Ini = New IniSettings(GlobalDefs.AppIniSettings, GlobalDefs.AppPathLog)
        IniUsr = New IniLicUsr(GlobalDefs.LizenzdateiAktivierung, GlobalDefs.AppPathLog)
        ' Image keys are built from the enum member name plus ".png", so renaming an enum member
        ' breaks the lookup unless the image key is renamed too.
        Icon = GlobalDefs.convBMPtoICO(ImageListe.Images(Enums.Icons.safesender_einstellungen_32x32.ToString + ".png"))
        picHilfe.Image = ImageListe.Images(Enums.Icons.safesender_hilfe_32x32.ToString & ".png")
        picHilfe.SizeMode = PictureBoxSizeMode.StretchImage

        CenterToParent()
        lblVersion.Text = My.Application.Info.ProductName + " " + My.Application.Info.Version.ToString

        lblMasterKey.Text = "Der MasterKey ist Ihr persönlicher Schlüssel, mit welchem alle Nachrichten (PDF) zusätzlich verschlüsselt werden. Mit dem MasterKey können alle mit diesem System erzeugten Dokumente geöffnet werden. Bewahren Sie den MasterKey an einem sicheren Ort auf. "

        PictureBox1.Image = ImageListe.Images(Enums.Icons.safesender_einstellungen_64x64.ToString & ".png")
        PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize

        ' The wait cursor covers Einstellungen_Laden, which makes HTTP calls for license counts
        ' and SMS balance when a customer or NFR license is active.
        Cursor = Cursors.WaitCursor

        Einstellungen_Laden()

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' WebBrowser.Navigate returns before the page has loaded, so the wait cursor only spans the
    ''' start of navigation. The page is requested again each time the tab is selected.
    ''' </summary>
    Private Sub AenderungenLaden()

        Cursor = Cursors.WaitCursor

        Dim strSeite As String
        Dim uriSeite As Uri

        strSeite = "http://updates.vendor.example/Safesender/Safesender.html"
        uriSeite = New Uri(strSeite)

        WebBrowser1.Navigate(uriSeite)
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills every control from the license status, the server and the ini objects. The Load
    ''' handler calls it, and so does each license or account dialog handler after it closes, so the
    ''' form shows fresh data.
    ''' </summary>
    Private Sub Einstellungen_Laden()

        Dim Http As New HttpUebertragung(GlobalDefs.AppPathLog, iniAcc.KontoName, iniAcc.Passwort)

        ' Only customer and NFR licenses query the server. Every other status gets fixed zero
        ' values and demo text without any HTTP call.
        Select Case Lizenzpruefung.LizenzStatusMeldung
            Case Enums.LizenzTyp.Kunde, Enums.LizenzTyp.Nfr
                lblAktivierteLizenzValue.Text = Http.GetProduktLizenzenUsed("Safesender")
                lblGesamzLizenzValue.Text = Http.GetProduktLizenzenGesamt("Safesender")
                Dim i As Integer = Http.SmsAccountKontoStand
                ' A negative balance is shown as 0; for example, -3 gives "0" and 25 gives "25".
                ' The Integer is converted implicitly to the label text.
                If i < 0 Then
                    lblSmsGuthabenValue.Text = 0
                Else
                    lblSmsGuthabenValue.Text = i
                End If
            Case Else
                lblAktivierteLizenzValue.Text = "0"
                lblGesamzLizenzValue.Text = "0"
                lblSmsGuthabenValue.Text = "0 (kein SMS-Versand in Demo)"
        End Select

        LblLizenznehmerValue.Text = iniAcc.Firma
        ' An empty account name leaves the link enabled so the user can enter an account. Once a
        ' name exists, the link shows the name and is disabled.
        If iniAcc.KontoName = "" Then
            lLblKundenKonto.Text = "Kundenkonto eintragen"
            lLblKundenKonto.Enabled = True
        Else
            lLblKundenKonto.Text = iniAcc.KontoName
            lLblKundenKonto.Enabled = False
        End If

        ' An empty computer name in the activation file means no activation, so the label reads
        ' "Demo-Version".
        If IniUsr.Computername = String.Empty Then
            lblaktiviertfuer.Text = "Demo-Version"
        Else
            lblaktiviertfuer.Text = IniUsr.Computername & "\" & IniUsr.Username
        End If


        ' Assigning Checked raises CheckedChanged only when the value actually changes. The proxy
        ' handlers may or may not run here, depending on what the boxes already held.
        chkProxyAktiv.Checked = ProxyIni.ProxyAktiviert

        numericProxyport.Value = ProxyIni.ProxyPort
        txtProServer.Text = ProxyIni.ProxyServer
        txtProUser.Text = ProxyIni.ProxyUser
        txtProPasswort.Text = ProxyIni.ProxyPasswort
        ' Default and Individuell are set in this order. If both are stored as True, setting
        ' Individuell unchecks Default, so Individuell wins.
        ChkProxyDefault.Checked = ProxyIni.ProxyDefault
        ChkProxyIndividuell.Checked = ProxyIni.ProxyIndividuell

        ' Called explicitly because CheckedChanged does not fire when Individuell already had the
        ' loaded value. The final enabled state of the four proxy fields therefore always follows
        ' the Individuell box.
        ChkProxyIndividuellChanged()

        ChkAskSaveSend.Checked = Ini.AskSaveSend

        txtMasterPassword.Text = Ini.MasterPassword
        chkMaterSchuesselUse.Checked = Ini.MasterPasswordUsed
        ' This compares the label text with the placeholder set above, so both strings must stay
        ' identical. The install link is usable only once an account is known.
        If lLblKundenKonto.Text = "Kundenkonto eintragen" Then
            lLblLizenzInstallieren.Enabled = False
        Else
            lLblLizenzInstallieren.Enabled = True
        End If

    End Sub

    Private Sub btSpeichern_Click(sender As Object, e As EventArgs) Handles btSpeichern.Click
        ' If the master key is switched on but left empty, the user is told, focus moves to the
        ' field, nothing is written and the form stays open.
        If txtMasterPassword.Text = "" And chkMaterSchuesselUse.Checked = True Then
            MsgBox("Bitte Masterkennwort angeben.", MsgBoxStyle.Information)
            txtMasterPassword.Focus()
            Exit Sub
        End If

        ' Values go into the ini objects' properties, and the form then closes. Cancel skips this
        ' step entirely.
        Ini.MasterPassword = txtMasterPassword.Text
        Ini.MasterPasswordUsed = chkMaterSchuesselUse.Checked

        ProxyIni.ProxyAktiviert = chkProxyAktiv.Checked
        ' The NumericUpDown Value is a Decimal and is converted implicitly to the ProxyPort type.
        ProxyIni.ProxyPort = numericProxyport.Value
        ProxyIni.ProxyServer = txtProServer.Text
        ProxyIni.ProxyUser = txtProUser.Text
        ProxyIni.ProxyPasswort = txtProPasswort.Text
        ProxyIni.ProxyDefault = ChkProxyDefault.Checked
        ProxyIni.ProxyIndividuell = ChkProxyIndividuell.Checked

        Ini.AskSaveSend = ChkAskSaveSend.Checked
        Close()
    End Sub

    Private Sub btProxySpeichern_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Both checkbox handlers delegate to named methods so that Einstellungen_Laden can reuse the
    ''' same logic.
    ''' </summary>
    Private Sub ChkProxyDefault_CheckedChanged(sender As Object, e As EventArgs) Handles ChkProxyDefault.CheckedChanged
        ChkProxyDefaultChanged()
    End Sub

    Private Sub ChkProxyIndividuell_CheckedChanged(sender As Object, e As EventArgs) Handles ChkProxyIndividuell.CheckedChanged
        ChkProxyIndividuellChanged()
    End Sub
    ''' <summary>
    ''' Checking Default clears Individuell, which runs its handler and disables the fields, and
    ''' then disables them again here. Unchecking Default changes nothing, so both boxes can end up
    ''' unchecked.
    ''' </summary>
    Private Sub ChkProxyDefaultChanged()
        If ChkProxyDefault.Checked = True Then

            ChkProxyIndividuell.Checked = False
            txtProServer.Enabled = False
            txtProPasswort.Enabled = False
            numericProxyport.Enabled = False
            txtProUser.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Unchecking Default here raises its handler, but that handler does nothing on False, so the
    ''' two handlers never call each other in a loop.
    ''' </summary>
    Private Sub ChkProxyIndividuellChanged()
        If ChkProxyIndividuell.Checked = True Then
            ChkProxyDefault.Checked = False

            txtProServer.Enabled = True
            txtProPasswort.Enabled = True
            numericProxyport.Enabled = True
            txtProUser.Enabled = True
        Else

            txtProServer.Enabled = False
            txtProPasswort.Enabled = False
            numericProxyport.Enabled = False
            txtProUser.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Any character not matched by a Case gets Handled = True and never reaches the text box; the
    ''' empty Case branches let their characters through. Keys.D0–D9 and Keys.A–Z work here because
    ''' those enum values equal the character codes Asc returns for digits and upper-case letters.
    ''' </summary>
    Private Sub txtProxyServer_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtProServer.KeyPress
        Dim keyvalue As Integer
        keyvalue = Asc(e.KeyChar)

        Select Case keyvalue
            Case Keys.D0 To Keys.D9
            Case Keys.Back, Keys.Space
            Case 22, 17, 24
            Case 45, 46, 95
            Case Keys.A To Keys.Z
            Case 97 To 122

            Case Else
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Builds a balloon tooltip that appears after 500 ms and hides after 4 s for the master key
    ''' field and checkbox.
    ''' </summary>
    Private Sub ToolTipSetzen()
        Dim t As New ToolTip()
        ' Default (500 ms).
        t.AutomaticDelay = 500
        ' Standard setting (Default 5000 ms = 5 sec).
        t.AutoPopDelay = 4000
        ' Standard Ansicht (Rechtecktooltipp).
        t.IsBalloon = True

        t.SetToolTip(txtMasterPassword, "Der Masterschlüssel ist ein globaler SChlüssel, mit welchen jedes verschlüsselte Dokument geöffnet werden kann." +
                     "Geht das Kennwort verloren oder wird es geändert, können bestehende Dokumente nicht mehr geöffnet werden!")

        t.SetToolTip(chkMaterSchuesselUse, "Wird der Haken gesetzt wird pro sicherem Versand, zusätzlich der Masterschlüssel gesetzt." + vbNewLine + "Das Dokument kann dann mit dem indivduellen Schlüssel und mit dem Masterschlüssel geöffnet werden.")


    End Sub

    ''' <summary>
    ''' Closes without copying any control values into the ini objects.
    ''' </summary>
    Private Sub btAbbrechen_Click(sender As Object, e As EventArgs) Handles btAbbrechen.Click
        Close()
    End Sub

    Private Sub btMaster2Clipboard_Click(sender As Object, e As EventArgs) Handles btMaster2Clipboard.Click
        ' Clearing first ensures no other clipboard formats from earlier content remain beside the
        ' copied text.
        Clipboard.Clear()
        Clipboard.SetText(txtMasterPassword.Text)
    End Sub

    ''' <summary>
    ''' Opens the change dialog modally with the current key, centred on the screen that holds it.
    ''' Afterwards the text box is refreshed from Ini.MasterPassword, not from the dialog, so it
    ''' shows a new key only if that property reflects what the dialog stored.
    ''' </summary>
    Private Sub btMasterKeyAendern_Click(sender As Object, e As EventArgs) Handles btMasterKeyAendern.Click

        Dim Setpass As New MasterKeyAendern(txtMasterPassword.Text, ImageListe)
        Dim bildschirm As Rectangle = Screen.GetBounds(Setpass)

        With Setpass
            .MaximizeBox = False
            .MinimizeBox = False
            ' "/" yields a Double that is rounded to even when assigned. For example, a 1921-pixel
            ' screen and a 600-pixel form give 660.5, so Left becomes 660.
            .Left = (bildschirm.Width - .Width) / 2
            .Top = (bildschirm.Height - .Height) / 2
            .FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D
            .ShowDialog()
        End With

        txtMasterPassword.Text = Ini.MasterPassword

    End Sub

    ''' <summary>
    ''' Each click toggles between masked and plain display of the master key.
    ''' </summary>
    Private Sub lblKeyAnzeigen_Click(sender As Object, e As EventArgs) Handles lblKeyAnzeigen.Click

        If txtMasterPassword.UseSystemPasswordChar Then
            txtMasterPassword.UseSystemPasswordChar = False
        Else
            txtMasterPassword.UseSystemPasswordChar = True

        End If
    End Sub

    ''' <summary>
    ''' Inserts Variable at the caret, replacing any selection. Example: "abcdef" with "cd" selected
    ''' (start 2) and Variable "X" becomes "abef", then "abXef", with the caret at 3.
    ''' </summary>
    Private Sub VariableinTextEinsetzen(ByVal Variable As String, ByVal txt As TextBox)
        Dim p As Integer = txt.SelectionStart
        If txt.SelectedText.Length > 0 Then
            Ausschneiden(txt)
        End If
        ' p is read before cutting, and cutting leaves the start position unchanged, so p is still
        ' a valid split index.
        Dim strAnfang As String = txt.Text.Substring(0, p)
        Dim strEnde As String = txt.Text.Substring(p, txt.Text.Length - p)
        Dim einzufuegen As String = Variable
        txt.Text = strAnfang & einzufuegen & strEnde
        txt.SelectionStart = p + einzufuegen.Length
        ContextMenuTextTemplate.Close()

    End Sub
    ''' <summary>
    ''' Removes the selected range by joining the text before SelectionStart with the text after
    ''' SelectionStart plus SelectionLength.
    ''' </summary>
    Private Sub Ausschneiden(ByVal txt As TextBox)
        Dim p2 As Integer = txt.SelectionLength + txt.SelectionStart
        txt.Text = txt.Text.Substring(0, txt.SelectionStart) & txt.Text.Substring(p2, txt.Text.Length - p2)
    End Sub


    ''' <summary>
    ''' Shows the license entry dialog, then builds an Aktivierung from the account data. A second
    ''' license dialog opens whenever its member b is False. The form is then reloaded.
    ''' </summary>
    Private Sub lLblLizenzInstallieren_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lLblLizenzInstallieren.LinkClicked
        Dim http As New HttpUebertragung(GlobalDefs.AppPathLog, iniAcc.KontoName, iniAcc.Passwort)

        Dim Lizenzen As New LIzenzenEintragen(ImageListe, GlobalDefs.AppPathLog)
        Dim bildschirm As Rectangle = Screen.GetBounds(Lizenzen)

        With Lizenzen
            .MaximizeBox = False
            .MinimizeBox = False
            .Left = (bildschirm.Width - .Width) / 2
            .Top = (bildschirm.Height - .Height) / 2
            .FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D
            .ShowDialog()
        End With

        Dim Aktivierung As New Aktivierung(ImageListe, iniAcc.KontoName, iniAcc.Passwort)

        If Aktivierung.b = False Then

            Dim Lizenzen2 As New LIzenzenEintragen(ImageListe, GlobalDefs.AppPathLog)
            Lizenzen2.ShowDialog()

        End If

        ' The dialogs may change license or account data, so all labels and link states are
        ' rebuilt.
        Einstellungen_Laden()

    End Sub

    Private Sub lLblLizenzInstallieren_MouseMove(sender As Object, e As MouseEventArgs) Handles lLblLizenzInstallieren.MouseMove
        ' MouseMove sets the hand cursor on every move; MouseLeave restores the default.
        Cursor = Cursors.Hand
    End Sub

    Private Sub lLblLizenzInstallieren_MouseLeave(sender As Object, e As EventArgs) Handles lLblLizenzInstallieren.MouseLeave
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same sequence as the license link: the account dialog first, then the activation check with
    ''' credentials read from iniAcc after the dialog closes, an optional license dialog, and a
    ''' reload.
    ''' </summary>
    Private Sub lLblKundenKonto_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lLblKundenKonto.LinkClicked
        Dim KundenKonto As New KundenKontoEintragen(ImageListe, GlobalDefs.AppPathLog)
        KundenKonto.ShowDialog()

        Dim Aktivierung As New Aktivierung(ImageListe, iniAcc.KontoName, iniAcc.Passwort)

        If Aktivierung.b = False Then

            Dim Lizenzen As New LIzenzenEintragen(ImageListe, GlobalDefs.AppPathLog)
            Lizenzen.ShowDialog()

        End If

        Einstellungen_Laden()

    End Sub

    ''' <summary>
    ''' Opens the registration dialog modally and refreshes the form once it closes.
    ''' </summary>
    Private Sub lLblProduktregistierung_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Dim Registrierung As New Registrierung(ImageListe, GlobalDefs.AppPathLog)
        Registrierung.ShowDialog()

        Einstellungen_Laden()

    End Sub


    Private Sub PicZALBEFENLogo_Click(sender As Object, e As EventArgs) Handles PicZALBEFENLogo.Click
        GlobalDefs.WebSeiteAufrufenZALBEFEN()
    End Sub

    Private Sub PicZALBEFENLogo_MouseEnter(sender As Object, e As EventArgs) Handles PicZALBEFENLogo.MouseEnter
        Cursor = Cursors.Hand
    End Sub
    Private Sub PicZALBEFENLogo_MouseLeave(sender As Object, e As EventArgs) Handles PicZALBEFENLogo.MouseLeave
        Cursor = Cursors.Default

    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        GlobalDefs.WebSeitesafesenderHomepage()
    End Sub
    Private Sub PictureBox2_MouseEnter(sender As Object, e As EventArgs) Handles PictureBox2.MouseEnter
        Cursor = Cursors.Hand
    End Sub

    Private Sub PictureBox2_MouseLeave(sender As Object, e As EventArgs) Handles PictureBox2.MouseLeave
        Cursor = Cursors.Default
    End Sub

    Private Sub picHilfe_MouseEnter(sender As Object, e As EventArgs) Handles picHilfe.MouseEnter
        Cursor = Cursors.Hand
    End Sub

    Private Sub picHilfe_MouseLeave(sender As Object, e As EventArgs) Handles picHilfe.MouseLeave
        Cursor = Cursors.Default
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Any exception from opening the help file is caught and discarded, so a missing help file
        ' does not end the click handler with an error.
        Try
            GlobalDefs.HilfeDateiaufrufen()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub picHilfe_Click(sender As Object, e As EventArgs) Handles picHilfe.Click
        Try
            GlobalDefs.HilfeDateiaufrufen()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables all six proxy controls together, whatever state the two mode boxes are
    ''' in.
    ''' </summary>
    Private Sub chkProxyAktiv_CheckedChanged(sender As Object, e As EventArgs) Handles chkProxyAktiv.CheckedChanged
        numericProxyport.Enabled = chkProxyAktiv.Checked
        txtProServer.Enabled = chkProxyAktiv.Checked
        txtProUser.Enabled = chkProxyAktiv.Checked
        txtProPasswort.Enabled = chkProxyAktiv.Checked
        ChkProxyDefault.Enabled = chkProxyAktiv.Checked
        ChkProxyIndividuell.Enabled = chkProxyAktiv.Checked
    End Sub

    Private Sub TabControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl.SelectedIndexChanged

        ' SelectedIndex is zero-based, so this fires for the fifth tab, and it does so on every
        ' switch to that tab.
        If TabControl.SelectedIndex = 4 Then
            AenderungenLaden()
        End If

    End Sub

    Private Sub btUpdatepruefen_Click(sender As Object, e As EventArgs) Handles btUpdatepruefen.Click
        Dim codeBase As String =
    New Uri(System.Reflection.Assembly.GetExecutingAssembly().CodeBase).LocalPath
        Dim assemblyVersion As Version = Version.Parse("1.0.0.0")
        If (System.IO.File.Exists(codeBase)) Then
            assemblyVersion = Version.Parse(
                FileVersionInfo.GetVersionInfo(codeBase).ProductVersion)

        End If

        Dim UpdateMan As New ZalbefenAutoUpdater.ZalbefenAutoUpdate.UpdateManager(assemblyVersion,
        "https://updates.vendor.example/Safesender/1.5/Safesender.xml")

        If UpdateMan.UpdateExists = True Then
            log.Logschreiben("Neues Update online verfügbar. Starte Download")

            UpdateMan.UpdatestartAfterDownload = True
            Dim Updatedatei As String = UpdateMan.DownloadUpdate(False)
            log.Logschreiben("Updatedatei: " & Updatedatei)

            Dim i As Integer = 0

            ' Polls for the downloaded file on the UI thread. i runs from 0 to 10, so there are at
            ' most 11 waits of 500 ms, about 5.5 s. When the file appears, the user is asked once
            ' and the loop exits. If it never appears, the loop ends without any message.
            Do
                If Not (File.Exists(Updatedatei)) Then
                    log.Logschreiben("Warte auf: " & Updatedatei)
                    Threading.Thread.Sleep(500)
                Else
                    If MsgBox("Neue Version vorhanden. Intallation starten?", MsgBoxStyle.YesNo, "Neue Version vorhanden") = MsgBoxResult.Yes Then
                        log.Logschreiben("Datei : " & Updatedatei & " vorhanden! ")
                        UpdateMan.InstallUpdateAndClose(Updatedatei, False, CType(2, ZalbefenAutoUpdater.ZalbefenAutoUpdate.UpdateManager.InstallMode))
                    Else
                        log.Logschreiben("Update wurde nicht installiert. Datei : " & Updatedatei & " vorhanden! ")

                    End If
                    Exit Do
                End If
                i = i + 1
            Loop While i <= 10

        Else
            ' Shown only when UpdateExists is False, that is, when no newer version was reported
            ' for the parsed assembly version.
            MsgBox("keine neuere Version vorhanden", MsgBoxStyle.OkOnly, "Updateprüfung")
        End If
    End Sub

End Class
