' Runs the dialog that sends one prepared mail encrypted with a key, and can also send that key by
' SMS. The constructor stores the recipient, sender and subject, then Load creates the mail id,
' reads settings and lets EinstellungenLaden choose either the key stored in the recipient's
' config file or a newly generated one. The send button checks the license, the key length and the
' mobile number, builds a Sender in complete or attachment-only mode, records key and last use for
' the recipient, and can write a key info mail. SMS credit is checked and the SMS is sent only
' after the mail went out. The license type read from Lizenzpruefung gates the SMS controls
' throughout, and the shared _Running flag is cleared whenever the form closes.
Imports System.ComponentModel
Imports System.IO
Imports tools


Public Class Send

    Private IniSettings As IniSettings
    ''' <summary>
    ''' Source of every generated key: on load, when manual key mode is chosen, and in
    ''' BtAktualisieren_Click.
    ''' </summary>
    Private SchluesselGenerator As New RandomPassword
    Private ImageListe As ImageList
    ''' <summary>
    ''' Set once in Load and passed both to Sender and to CreatePasswortMail, so the encrypted mail
    ''' and the key info mail carry the same id.
    ''' </summary>
    Private MailId As String
    ''' <summary>
    ''' Used both as the address and as the file name of the recipient's config file under
    ''' AppPathConfig.
    ''' </summary>
    Private _Empfaengeradresse As String
    Private _SenderAdresse As String
    Private _Betreff As String
    ''' <summary>
    ''' Assigned only when that config file exists, so it stays Nothing for new recipients;
    ''' rbKeyLast_CheckedChanged checks for this.
    ''' </summary>
    Private IniEmpfaenger As IniEmpfaenger
    Private IniLicAcc As IniLicAcc
    Private Lizenzpruefung As Lizenzpruefung


    ''' <summary>
    ''' InitializeComponent runs first so the designer controls exist before any later code touches
    ''' them. The licensing library and log path are set up here, before Load uses Lizenzpruefung
    ''' and log.
    ''' </summary>
    Sub New(ByVal ImageList As ImageList, Empfaengeradresse As String, SenderAdresse As String, Betreff As String)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        Lizenztool.InitializeDLL("YOUR_DLL_LICENSE_KEY")
        log.LogPfadFestlegen(AppPathLog)
        ImageListe = ImageList

        _Empfaengeradresse = Empfaengeradresse
        _SenderAdresse = SenderAdresse
        _Betreff = Betreff

        Lizenzpruefung = New Lizenzpruefung
        IniLicAcc = New IniLicAcc(LizenzdateiAccount, AppPathLog)

    End Sub

    ''' <summary>
    ''' Handles every way of closing, the window's close box included, so the shared running flag is
    ''' false no matter which button ended the dialog.
    ''' </summary>
    Private Sub Send_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        _Running = False
    End Sub

    Private Sub Send_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MaximizeBox = False
        MinimizeBox = False
        FormBorderStyle = FormBorderStyle.Fixed3D ' verhindert größenänderung des fensters
        Text = "securemail.example - E-Mails einfach und sicher senden"
        CenterToParent()
        ' Fixed for the life of the form, so repeated clicks on Senden within one dialog reuse the
        ' same id.
        MailId = MakeUniqueKey()
        ' Image keys are the enum member name plus ".png", so renaming an Icons member must be
        ' matched by the key in the ImageList.
        PictureBox1.Image = ImageListe.Images(Enums.Icons.safesender_senden_64x64.ToString & ".png")
        Me.Icon = convBMPtoICO(ImageListe.Images(Enums.Icons.safesender_senden_32x32.ToString & ".png"))
        lblTitel.Text = "Mail sicher senden"

        lblsmsHinweis.Text = "Mobilnummer für die Benachrichtigung per SMS angeben."
        lblSmsEmpfaenger.Text = ""
        btAdresswahl.Enabled = False
        _Running = True

        ' Created before EinstellungenLaden so the settings are available when the controls are
        ' filled.
        IniSettings = New IniSettings(AppIniSettings, AppPathLog)
        EinstellungenLaden()
        ToolTipSetzen()
    End Sub

    Private Sub EinstellungenLaden()

        txtSchluessel.PasswordChar = "*"
        rbSicherSenden.Checked = True

        ' Read once here; ToolTipSetzen, btSenden_Click and the SMS checkbox handlers query the
        ' license status again on their own.
        Dim li As Enums.LizenzTyp = Lizenzpruefung.LizenzStatusMeldung

        ' Relies on the order of LizenzTyp: any type ranked above Nfr cannot use SMS at all.
        If li > Enums.LizenzTyp.Nfr Then ChkBoxSmsSenden.Enabled = False

        ' Attachment-only mode makes sense only when the outgoing mail has attachments, so the
        ' option is disabled for a mail without any.
        If _mailmessage.Attachments.Count > 0 Then
            rbNurAnhangSave.Enabled = True
        Else
            rbNurAnhangSave.Enabled = False
        End If

        If li = Enums.LizenzTyp.Demo Then lblDemoNfrHinweis.Text = "unlizenzierte Demoversion"
        If li = Enums.LizenzTyp.Kunde Then lblDemoNfrHinweis.Text = "Lizenznehmer: " & IniLicAcc.Firma
        If li = Enums.LizenzTyp.Nfr Then lblDemoNfrHinweis.Text = "Not for Resale - Partnerlizenz"

        ' A stored key exists only if the recipient's config file is present and holds a non-empty
        ' password.
        If File.Exists(AppPathConfig & "\" & _Empfaengeradresse) Then
            IniEmpfaenger = New IniEmpfaenger(AppPathConfig & "\" & _Empfaengeradresse, AppPathLog)
            If IniEmpfaenger.Password = "" Then
                txtSchluessel.Text = SchluesselGenerator.Generate()
                ' Setting this to True raises rbKeyManuell_CheckedChanged when the state changes,
                ' which generates another key and replaces the one set just above.
                rbKeyManuell.Checked = True
                rbKeyLast.Checked = False
                rbKeyLast.Enabled = False

            Else
                txtSchluessel.Text = IniEmpfaenger.Password
                rbKeyManuell.Checked = False
                ' Raises rbKeyLast_CheckedChanged when the state changes, which writes the same
                ' stored password into the box again.
                rbKeyLast.Checked = True
                rbKeyLast.Enabled = True
            End If
        Else
            txtSchluessel.Text = SchluesselGenerator.Generate()
            rbKeyManuell.Checked = True
            rbKeyLast.Checked = False
            rbKeyLast.Enabled = False
        End If

    End Sub

    Private Sub rbKeyManuell_CheckedChanged(sender As Object, e As EventArgs) Handles rbKeyManuell.CheckedChanged
        ' Switching to manual mode always replaces the key with a new one; switching back to the
        ' last key restores it through rbKeyLast_CheckedChanged.
        If rbKeyManuell.Checked Then txtSchluessel.Text = SchluesselGenerator.Generate()
    End Sub

    Private Sub rbKeyLast_CheckedChanged(sender As Object, e As EventArgs) Handles rbKeyLast.CheckedChanged
        If rbKeyLast.Checked Then
            ' The Nothing check covers recipients with no config file, where the box keeps
            ' whatever key it had.
            If Not IniEmpfaenger Is Nothing Then txtSchluessel.Text = IniEmpfaenger.Password
        End If
    End Sub

    Private Sub ToolTipSetzen()

        Dim ToolTip1 As New ToolTip()
        With ToolTip1
            .AutomaticDelay = 500
            .AutoPopDelay = 4000
            .IsBalloon = True
        End With

        ToolTip1.SetToolTip(ChkBoxSmsSenden, "optional kann eine SMS mit dem Schlüssel an eine beliebige Mobilnummer versendet werden. ")

        ' Same ordering rule as in EinstellungenLaden: license types above Nfr get a tooltip
        ' saying SMS needs a valid license.
        If Lizenzpruefung.LizenzStatusMeldung > Enums.LizenzTyp.Nfr Then
            ToolTip1.SetToolTip(txtMobilnummer, "SMS-Versand nur mit gültiger Lizenze und Registrierung werden. ")
        Else
            ToolTip1.SetToolTip(txtMobilnummer, "Mobilnummer für SMS-Versand eingeben.")
        End If

    End Sub

    Private Sub btSenden_Click(sender As Object, e As EventArgs) Handles btSenden.Click
        ' Taken from the mail itself, not from _Betreff; only the SMS body uses it, while Sender
        ' gets _Betreff.
        Dim Betreff As String = _mailmessage.Subject
        ' Schluessel is the key text at click time. The SMS body below uses it.
        Dim Schluessel As String = txtSchluessel.Text

        Dim CheckLicStatus As Enums.LizenzTyp = Lizenzpruefung.LizenzStatusMeldung
        ' True here is treated as licensed: it becomes Sender.ProduktLizenziert, and False
        ' triggers the demo log entry.
        Dim DemoVersion As Boolean = Lizenzpruefung.LizenzStatus


        ' A blocked license stops before any validation and opens the shop page instead.
        If CheckLicStatus = Enums.LizenzTyp.Gesperrt Then       ' Pro-Lizenz abgelaufen
            MsgBox("Lizenz gesperrt. Kein Versand möglich!")
            WebSeitesafesenderShop()
            Exit Sub
        End If

        ' Demo sending is logged but not blocked.
        If Not DemoVersion Then log.Logschreiben("Versand mit unlizenzierter Demoversion")

        ' Minimum key length is 6 characters; for example "abc12" (5) is rejected and the dialog
        ' stays open.
        If txtSchluessel.Text.Length < 6 Then
            MsgBox("Das Passwort muss mindestens 6 Zeichen lang sein.", vbCritical + vbOKOnly)
            Exit Sub
        End If

        ' The number is validated only when SMS is requested; the focus goes back to the field so
        ' the user can correct it.
        If ChkBoxSmsSenden.Checked Then
            If Not MobilnummerPruefen(txtMobilnummer.Text) Then
                txtMobilnummer.Focus()
                Exit Sub
            End If
        End If

        '   Verschlüsselte Mail senden (Attachment ist in der Mail verschlüsselt oder ist eine PDF mit allen Mail-Daten)
        Dim Mailversand As Sender

        ' Complete mode encrypts the whole mail; the other option, available only with
        ' attachments, sends only the attachments encrypted.
        If rbSicherSenden.Checked Then
            Mailversand = New Sender(txtSchluessel.Text, MailId, AppPathLog, Safesender.Sender.SendMode.Complete, _Empfaengeradresse, _SenderAdresse, _Betreff)
        Else
            Mailversand = New Sender(txtSchluessel.Text, MailId, AppPathLog, Safesender.Sender.SendMode.OnlyAttachments, _Empfaengeradresse, _SenderAdresse, _Betreff)
        End If

        Mailversand.ProduktLizenziert = DemoVersion

        ' Opens or creates the recipient's config entry by address; LastUse and Password are set
        ' before the send runs, whatever its outcome.
        Dim iniempf As New IniEmpfaenger(AppPathConfig & "\" & _Empfaengeradresse, AppPathLog)

        iniempf.LastUse = Date.Now
        iniempf.Password = txtSchluessel.Text

        '  Schlüssel-Info-Mail schreiben
        If chkboxSendSelf.Checked = True Then

            ' Only with chkboxSendSelf checked; a failure to store this mail is only logged and
            ' does not stop the send.
            Dim PwMail As New CreatePasswortMail(_Empfaengeradresse,
                                      _mailmessage.Subject,
                                      "noreply@securemail.example",
                                      MailId,
                                      txtSchluessel.Text, AppPathLog)
            If PwMail.Abgelegt = False Then log.Logschreiben("Fehler beim Schreiben der internen SchlüsselMail")
        End If


        '   SMS-Versand
        If Not Mailversand.BuildAndSendPdf Then
            log.Logschreiben("Fehler bei Mailversand.")
        Else
            If ChkBoxSmsSenden.Checked Then
                Dim InfoAccount = New IniLicAcc(LizenzdateiAccount, AppPathLog)
                Dim SmsDienst As New HttpUebertragung(AppPathLog, InfoAccount.KontoName, InfoAccount.Passwort)

                ' Negative means the query failed, zero means no credit, and only a positive
                ' balance leads to sending.
                Dim Rueckmeldung As Integer = SmsDienst.SmsAccountKontoStand()

                If Rueckmeldung < 0 Then
                    MsgBox("Fehler bei der Abfrage des SMS-Dienst. Internetverbindung vorhanden?", vbInformation, "Abfrage des SMS-Dienst nicht möglich")
                    log.Logschreiben("Fehler bei der Abfrage des SMS-Dienst. Internetverbindung vorhanden? " & txtMobilnummer.Text)
                ElseIf Rueckmeldung = 0 Then
                    MsgBox("SMS konnte nicht versendet werden. Kein Guthaben vorhanden!", vbInformation, "Kein SMS-Guthaben vorhanden.")
                    log.Logschreiben("SMS konnte nicht versendet werden. Kein Guthaben vorhanden! " & txtMobilnummer.Text)
                ElseIf Rueckmeldung > 0 Then

                    ' The body is built from the subject and key captured at click time plus the
                    ' current time.
                    Dim Body As New BuildBodies(Betreff, _Empfaengeradresse, Schluessel, DateTime.Now.ToString)
                    Dim Ergebnis As Integer = SmsDienst.SmsSend("", Body.GetSmsBodyPlain, txtMobilnummer.Text, "Safesender")

                    ' Zero is success; the listed codes are only logged, and any other code also
                    ' tells the user to pass on the key another way.
                    Select Case Ergebnis
                        Case 0
                            log.Logschreiben("Sms erfolgreich versendet an " & txtMobilnummer.Text)
                        Case 5 : log.Logschreiben("No_Connection_to_SMSC")
                        Case 6 : log.Logschreiben("No_or_Wrong_Username")
                        Case 7 : log.Logschreiben("No_or_Wrong_Passwort")
                        Case 8 : log.Logschreiben("No_or_Wrong_Reciptient")
                        Case 9 : log.Logschreiben("AuthentificationError")
                        Case 10 : log.Logschreiben("ResponeError")
                        Case 11 : log.Logschreiben("HttpStringError")
                        Case 12 : log.Logschreiben("AccountEmpty")
                        Case 16 : log.Logschreiben("JobSchonEinmalVersendet")
                        Case Else
                            MsgBox("Fehler bei SMS-Versand (Rückmeldung: " & Ergebnis.ToString & " )" + vbCrLf +
                                   "Bitte dem Empfänger den Schlüssel auf alternativem Wege zustellen.")
                            log.Logschreiben("Fehler bei SMS-Versand (Rückmeldung: " & Ergebnis.ToString & " ) " & txtMobilnummer.Text)
                    End Select
                End If
            End If
        End If
        ' Reached on every path past validation, so the form closes even after a failed send or
        ' SMS.
        _Running = False
        Close()
    End Sub

    ''' <summary>
    ''' Three checks in order: length, allowed characters, then the first character. For example
    ''' "+49 170 1234567" passes, "49 170 1234567" fails on the first character and "0170 12" fails
    ''' on length.
    ''' </summary>
    Private Function MobilnummerPruefen(Mobilnummer As String) As Boolean
        If Mobilnummer = "" Or Mobilnummer.Length < 8 Then
            MsgBox("Keine oder ungültige Mobilnummer eingegeben", vbInformation, "Empfängernummer fehlt oder Nummer ungültig")
            Return False
        End If
        If Not nurErlaubteZeicheninString(Mobilnummer, "0123456789/-+()\ ") Then
            MsgBox("Mobilnummer ungültig. Ungültige Zeichen wurden verwendet." & vbCrLf & "Mobilnummer ungültig", vbInformation, ("Mobilnummer ungültig"))
            Return False
        End If

        Select Case Mobilnummer.Substring(0, 1)
            Case "0" : Return True
            Case "+" : Return True
            Case Else
                MsgBox("Keine oder ungültige Mobilnummer eingegeben." & vbCrLf & "Die Mobilnummer muß mit (0) oder (+) beginnen", vbInformation, "Mobilnummer ungültig")
                Return False
        End Select


    End Function

    ''' <summary>
    ''' Hashes the current time's string form and prints it in hex, e.g. a hash of 255 gives "ff"
    ''' and -1 gives "ffffffff". Two calls within the same clock text give the same id.
    ''' </summary>
    Function MakeUniqueKey() As String
        Return Date.Now.ToString.GetHashCode.ToString("x")

    End Function

    Private Sub btAbbrechen_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub BtAktualisieren_Click(sender As Object, e As EventArgs)
        ' Replaces the key with a new generated one, whatever key mode is selected.
        txtSchluessel.Text = SchluesselGenerator.Generate()
    End Sub

    Private Sub txtMobilnummer_KeyPress(sender As Object, e As KeyPressEventArgs)

        ' Keys.D0 to Keys.D9 have the codes 48 to 57, which are the character codes of '0' to '9',
        ' so the comparison works on characters.
        Dim Zeichen = Asc(e.KeyChar)

        ' erlaubte zeichen: 0-9, Backspace, Leerzeichen, +

        If Zeichen >= Keys.D0 AndAlso Zeichen <= Keys.D9 Then
        ElseIf Zeichen = Keys.Back Then
        ElseIf Zeichen = Keys.Space Then
        ElseIf Zeichen = 43 Then

        Else
            ' Marking the key as handled keeps the character out of the text box.
            e.Handled = True
            Exit Sub
        End If

        ' + nur am beginn zulässig
        If Asc(e.KeyChar) = 43 AndAlso txtMobilnummer.Text <> "" Then
            ' A plus is accepted only while the box is empty, that is as the first character.
            e.Handled = True
            Exit Sub
        End If

        ' Once the text holds 20 characters, further keys are swallowed.
        If txtMobilnummer.Text.Length > 19 Then
            e.Handled = True
            Exit Sub
        End If

    End Sub

    Private Function InfoTexte(ByVal TextArt As String) As String

        Dim InfoText As String = String.Empty
        ' Maps a control name to its help text; unknown names get the general text.
        Select Case TextArt
            Case "txtBetreff" : InfoText = " Betreff der Nachricht für den Empfänger angeben. Der Betreff der Original-Nachricht bleibt unverändert"
            Case "txtNachricht" : InfoText = "Nachricht an den Empfänger. Die Original-Mail bleibt unverändert. Hier sollte der Empfänger den verschlüsselten Anhang hingewiesen werden."
            Case "txtSchluessel" : InfoText = "Mit diesem Schlüssel wird das PDF-Dokument für den Empfänger verschlüsselt. Dieser Schlüssel wird nicht und nirgendwo gespeichert. Ohne diesen Schlüssel kann die verschlüsselte Nachricht nicht mehr geöffnet werden."
            Case "txtMobilnummer" : InfoText = "Mobilenummer für den Versand einer SMS hier eingeben. Gültige Zeichen sind Zahlen, Leerzeichen und +."
            Case "CheckBoxMessageAttachment" : InfoText = "wenn geklickt, wird die komplette Mail zusätzlich in die PDF eingebettet. Der Empfänger kann Original-Mail öffnen und beantworten."
            Case "ChkBoxSaveKey" : InfoText = "wenn geklickt, wird der verwendete Schlüssel für diesen Empfänger verschlüsselt gespeichert und wird beim nächsten Versand an diesen Empfänger erneut angeboten."
            Case "CheckBoxSmsSenden" : InfoText = "optional kann eine SMS mit dem Schlüssel an eine beliebige Mobilnummer versendet werden. "
            Case Else : InfoText = "E-Mail sicher und verschlüsselt versenden mit SafeSender"
        End Select

        Return InfoText
    End Function

    Private Sub chkSchluesselAnzeigen_CheckStateChanged(sender As Object, e As EventArgs) _
        Handles chkSchluesselAnzeigen.CheckStateChanged


        ' Checked shows the key in plain text; any other state masks it with '*' again.
        Select Case chkSchluesselAnzeigen.CheckState
            Case CheckState.Checked : txtSchluessel.PasswordChar = ""
            Case Else : txtSchluessel.PasswordChar = "*"
        End Select

    End Sub

    Private Sub btEinstellungen_Click(sender As Object, e As EventArgs) Handles btEinstellungen.Click

        Dim einstellung As Einstellungen = New Einstellungen(ImageListe)
        ' The bounds of the screen that shows the settings form are used to center it. For
        ' example, a 1920-pixel-wide screen and a 600-pixel-wide form give Left = 660.
        Dim r As Rectangle = Screen.GetBounds(einstellung)  ' Schnappe einfach mal eine Instanz des Hauptforms und rufe Screen.GetBounds()
        With einstellung
            .MaximizeBox = False
            .MinimizeBox = False
            .Left = (r.Width - .Width) / 2 ' Verwende statt der Boundaries direkt das Rectangle r ...
            .Top = (r.Height - .Height) / 2 ' ...für die zu berücksichtigende Boundary ist ja egal, worauf das Rectangle zurückgeht ...
            .FormBorderStyle = FormBorderStyle.Fixed3D
            .ShowDialog()
            ' ShowDialog blocks until the settings form closes, so disposing it right after is in
            ' order.
            .Dispose()

        End With

    End Sub

    ''' <summary>
    ''' Same effect as the Closing handler, which also clears the flag.
    ''' </summary>
    Private Sub btAbbrechen_Click_1(sender As Object, e As EventArgs) Handles btAbbrechen.Click
        _Running = False
        Close()
    End Sub

    Private Sub btAdresswahl_Click(sender As Object, e As EventArgs) Handles btAdresswahl.Click
        If ChkBoxSmsSenden.Checked Then
            ' The modal contact picker fills the number and the displayed name once it closes.
            Dim k As New KontaktSms()
            k.ShowDialog()
            txtMobilnummer.Text = k.Mobilnummer
            lblSmsEmpfaenger.Text = k.Vorname & " " & k.Nachname
            k.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Any key pressed in the field clears the shown contact name.
    ''' </summary>
    Private Sub txtMobilnummer_KeyDown(sender As Object, e As EventArgs) Handles txtMobilnummer.KeyDown
        lblSmsEmpfaenger.Text = ""
    End Sub

    Private Sub ChkBoxSmsSenden_MouseClick(sender As Object, e As MouseEventArgs) Handles ChkBoxSmsSenden.MouseClick
        ' Only customer and partner licenses may use SMS; for all other types the box is reset to
        ' unchecked with a message.
        If Lizenzpruefung.LizenzStatusMeldung = Enums.LizenzTyp.Kunde Or Lizenzpruefung.LizenzStatusMeldung = Enums.LizenzTyp.Nfr Then
        Else
            MsgBox("Produkt nicht lizenziert! SMS-Versand nicht möglich.", vbInformation, "Produkt nicht lizenziert")
            ChkBoxSmsSenden.Checked = False
        End If
    End Sub

    Private Sub ChkBoxSmsSenden_CheckStateChanged(sender As Object, e As EventArgs) Handles ChkBoxSmsSenden.CheckStateChanged
        ' For licensed types the number field and contact button follow the checkbox; unchecking
        ' also clears the number, so a stale number isn't validated later.
        If Lizenzpruefung.LizenzStatusMeldung = Enums.LizenzTyp.Kunde Or Lizenzpruefung.LizenzStatusMeldung = Enums.LizenzTyp.Nfr Then
            btAdresswahl.Enabled = ChkBoxSmsSenden.Checked
            txtMobilnummer.Enabled = ChkBoxSmsSenden.Checked
            If Not ChkBoxSmsSenden.Checked Then txtMobilnummer.Text = String.Empty
            If ChkBoxSmsSenden.Checked Then txtMobilnummer.Focus()
        End If
    End Sub

    Private Sub chkboxSendSelf_CheckedChanged(sender As Object, e As EventArgs) _
        Handles chkboxSendSelf.CheckedChanged

    End Sub


End Class
