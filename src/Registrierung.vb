' A Windows Forms dialog that collects a customer's company, name, address and e-mail, checks them
' locally and sends them through HttpUebertragung to create a customer account. The constructor
' sets up the licensing library and the log path before the controls are built. The Load handler
' reads the account number from the account license file, and the register click passes it to the
' server call. LizenzSchonRegistriert decides whether the company field is required. The
' license-number check sets that field and AccountNR from server answers, and the server's result
' code decides which message is shown and whether the dialog closes.
Imports System

Public Class Registrierung

    Private IniSettings As IniSettings
    ''' <summary>
    ''' Supplies the window icon and the picture box image, looked up by keys built from an
    ''' Enums.Icons member name plus ".png".
    ''' </summary>
    Private ImageListe As System.Windows.Forms.ImageList
    Private _Logpfad As String
    ''' <summary>
    ''' False by default; when True, EingabePruefen skips the company check. Only Lizenznummerprufen
    ''' changes it.
    ''' </summary>
    Private LizenzSchonRegistriert As Boolean
    ''' <summary>
    ''' Holds what AccountRegistered returned; an empty string there is read as "account not yet
    ''' registered".
    ''' </summary>
    Private LizenzFirma As String
    ''' <summary>
    ''' Filled from the account license file on Load and handed to HttpUebertragung when
    ''' registering; Lizenznummerprufen may replace it with an accepted account number.
    ''' </summary>
    Private AccountNR As String
    Private iniAcc As IniLicAcc

    Public Sub New(ImageList As System.Windows.Forms.ImageList, ByVal Logpfad As String)
        ' Dieser Aufruf ist für den Designer erforderlich.
        ImageListe = ImageList
        ' The licensing library and the log target are set up first, before InitializeComponent
        ' creates the controls.
        tools.Lizenztool.InitializeDLL("<LICENSE_DLL_KEY>")
        tools.log.LogPfadFestlegen(Logpfad)
        ' The path is kept so that IniLicAcc and every HttpUebertragung created later log to the
        ' same place.
        _Logpfad = Logpfad
        Me.InitializeComponent()
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.CenterToParent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    ''' <summary>
    ''' Registrierung öffnen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Registrierung_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' A fixed border together with the disabled maximize and minimize buttons keeps the dialog
        ' at its designed size.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.CenterToParent() 'Fenster zentrieren
        ' Form.Icon needs an Icon object, so the PNG bitmap from the image list is converted
        ' first.
        Me.Icon = GlobalDefs.convBMPtoICO(ImageListe.Images(Enums.Icons.safesender_lizenz_32x32.ToString & ".png"))
        Me.Text = "Lizenzierung und Registrierung"
        Me.PictureBox1.Image = ImageListe.Images(Enums.Icons.safesender_lizenz_64x64.ToString & ".png")
        Me.PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize

        ' KontoName from the account license file becomes AccountNR, which identifies the account
        ' in the later AddressCreate call.
        iniAcc = New IniLicAcc(GlobalDefs.LizenzdateiAccount, _Logpfad)
        AccountNR = iniAcc.KontoName
        Me.lblWelcomeHinweis.Text = "Assistent zur Aktivierung von Safesender.de"
        lblWelcomeErlauterung.Text = "Die Erstellung eines Kundenkonto ist nur einmal notwendig. Im Kundenkonto werden alle Lizenzen verwaltet. Weitere Arbeitsplätze tragen lediglich das hier erstellte Kundenkonto zur Aktivierung ein."


        ' DropDownList allows only these three entries, with Deutschland preselected; the chosen
        ' text sets the minimum postal-code length in EingabePruefen.
        With cmbLand
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Items.Add("Deutschland")
            .Items.Add("Schweiz")
            .Items.Add("Östereich")
            .SelectedItem = "Deutschland"
        End With

    End Sub
    ''' <summary>
    ''' Klick auf Registrieren - Registrierung durchführen
    ''' Neue Registrierung vornehmen - Kundenkonto anlegen
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btRegistrieren_Click(sender As System.Object, e As System.EventArgs) Handles btRegistrieren.Click
        ' An exception in validation or in the server call ends the handler here without a
        ' message, and the dialog stays open.
        Try

            ' Nothing is sent unless every field passes; on failure EingabePruefen has already
            ' shown a message and focused the field.
            If EingabePruefen() Then
                '****************************************************************
                Dim httpErgebnis As Integer
                Dim http As HttpUebertragung = New HttpUebertragung(_Logpfad, Me.AccountNR, "")
                '****************************************************************
                httpErgebnis = http.AddressCreate(Me.txtFirma.Text, Me.txtVorname.Text, Me.txtNachname.Text, Me.txtStrasse.Text, Me.txtPlz.Text, Me.txtOrt.Text, Me.txtEMail.Text, "", "", "")
                tools.log.Logschreiben("Registierungsdaten: " & Me.txtFirma.Text & " " & Me.txtVorname.Text & " " & Me.txtNachname.Text & " " & Me.txtStrasse.Text & " " & Me.txtPlz.Text & " " & Me.txtOrt.Text & " " & Me.txtEMail.Text)
                ' Select Case runs only the first matching branch, so -111 has to stay above Case
                ' Is < 0. Moved below it, -111 would be reported as a general failure.
                Select Case httpErgebnis
                    Case IniEnums.eAktivierungsResponse.AccountEMailSendenFehlgeschlagen 'Registrierung erfolgreich aber Mail nicht raus
                        tools.log.Logschreiben("Kundenkonto wurde erfolgreich angelegt, jedoch ist das Senden der E-Mail an " & Me.txtEMail.Text & " fehlgeschlagen")
                        MsgBox("Kundenkonto wurde erfolgreich angelegt, jedoch ist das Senden der E-Mail fehlgeschlagen." & vbNewLine & "Bitte Kontoinformationen in einigen Minuten erneut anfordern", MsgBoxStyle.Information, "Registrierung erfolgreich. Mailversand fehlgeschlagen")
                        Me.Close()
                    ' Unlike the other branches, this one leaves the dialog open. Example: -111
                    ' lands here, while -5 falls to the failure branch below.
                    Case -111 'Registrierung erfolgreich aber Adresse nicht erfasst
                        tools.log.Logschreiben("Kundenkonto wurde angelegt, jedoch wurde die Adresse nicht erfasst ")
                        MsgBox("Kundenkonto wurde angelegt, jedoch wurde die Adresse nicht erfasst ." & vbNewLine & "Bitte Kontoinformationen in einigen Minuten erneut anfordern", MsgBoxStyle.Information, "Registrierung erfolgreich. Adresse nicht erfasst ")
                    Case Is < 0 'Registrierung fehlgeschlagen
                        tools.log.Logschreiben("Fehler beim Registrieren des Kundenkonto")

                        MsgBox("Fehler bei der Registrierung! Internetverbindung vorhanden?" & vbNewLine & "Bitte in einigen Minuten erneut versuchen.", MsgBoxStyle.Critical, "Registrierung nicht möglich")
                        Me.Close()
                    Case 0 'Registrierung erfolgreich
                        tools.log.Logschreiben("Kundenkonto wurde erfolgreich angelegt.")
                        MsgBox("Kundenkonto wurde erfolgreich angelegt." & vbNewLine & "Die Kontoinformationen werden per Mail gesendet an " & Me.txtEMail.Text, MsgBoxStyle.Information, "Registrierung erfolgreich")
                        Me.Close()
                    ' 1 means the address already exists on the account. A positive code other
                    ' than 1 matches no branch, so nothing is shown and the dialog stays open.
                    Case 1
                        tools.log.Logschreiben("Adresse auf Account schon vorhanden. Wurde nicht erneut angelegt. Registrierung schon vorhanden.")
                        MsgBox("Registierung schon vorhanden. Keine erneute Registrierung.", MsgBoxStyle.Information, "Registrierung schon vorhanden")
                        Me.Close()
                End Select
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Classifies the input by length. It must be non-empty, at least 17 characters long and
    ''' contain a hyphen; exactly 17 is treated as an account number, exactly 35 as a product
    ''' number. Example: a 20-character value with a hyphen reaches Case Else and is rejected.
    ''' </summary>
    Private Function Lizenznummerprufen(ByVal Lizenznummer As String) As Boolean
        Dim HTTPErgebnis As Integer
        If Lizenznummer <> "" Then
            If Lizenznummer.Length >= 17 Then
                If Lizenznummer.Contains("-") Then
                    Select Case Lizenznummer.Length
                        ' The server is asked whether the account exists. The company name
                        ' returned by AccountRegistered decides LizenzSchonRegistriert: empty
                        ' keeps the company field mandatory. Both accepting paths adopt the input
                        ' as AccountNR.
                        Case 17 'Kontonummer inseriert
                            '****************************************************************
                            Dim http As HttpUebertragung = New HttpUebertragung(_Logpfad, Lizenznummer, "")
                            '****************************************************************
                            If http.AccountExists Then
                                LizenzFirma = http.AccountRegistered
                                If LizenzFirma = String.Empty Then
                                    Me.LizenzSchonRegistriert = False
                                    Me.AccountNR = Lizenznummer
                                    ' Assigning to the function name sets the return value, and
                                    ' Exit Function below returns it.
                                    Lizenznummerprufen = True
                                Else
                                    Me.LizenzSchonRegistriert = True
                                    Me.AccountNR = Lizenznummer
                                    Lizenznummerprufen = True
                                End If
                                Exit Function
                            Else
                                Me.LizenzSchonRegistriert = False
                                Return False
                            End If
                        ' HttpUebertragung is created without an account number here, because the
                        ' product number alone is checked.
                        Case 35 'Produktnummer inseriert
                            '****************************************************************
                            Dim http As HttpUebertragung = New HttpUebertragung(_Logpfad, "", "")
                            '****************************************************************
                            HTTPErgebnis = http.ProduktExist(Lizenznummer)

                            ' -1, 0 and 3 reject; 1 accepts only if the account exists; 2 accepts
                            ' and takes the locally stored account number. Any other code leaves
                            ' the Select, and the function returns the Boolean default False.
                            Select Case HTTPErgebnis
                                Case -1
                                    Me.LizenzSchonRegistriert = False
                                    Return False
                                Case 0
                                    Me.LizenzSchonRegistriert = False
                                    Return False
                                Case 1
                                    'Produktnummer exisitert, noch nicht auf dem Rechner Kontonummer vorhanden
                                    If http.AccountExists Then
                                        Me.LizenzSchonRegistriert = False
                                        'Die Lizenznummer eintragen, weil in der Geräteverwaltung noch kein Gerät 2Lizenzen benötigt
                                        Lizenznummerprufen = True
                                        Exit Function
                                    Else
                                        MsgBox("Es exisitieren keine Lizenzinformationen für die Installation dieser Zusatzllizenzen!" & vbNewLine & "Bitte wenden Sie an den Verkäufer oder direkt den Hersteller (Telefon 0000 00000 0)", MsgBoxStyle.Critical, "Lizenzverstoß!")
                                        Me.LizenzSchonRegistriert = False
                                        Return False
                                    End If
                                Case 2
                                    'Lokal und in Safesender.de Produktnummer und Lizenznummer gefunden
                                    Me.LizenzSchonRegistriert = True
                                    ' AccountNR is replaced by the account number stored on this
                                    ' machine.
                                    Me.AccountNR = http.GetLokalAccountNr
                                    Return True
                                Case 3
                                    ' Produktnummer exsitiert nicht in Safesender.de
                                    Me.LizenzSchonRegistriert = False
                                    Return False
                            End Select
                        Case Else
                            MsgBox("Lizenznummer ungültig. Bitte erneut prüfen und erneut eingeben ")
                            Return False
                    End Select
                Else
                    MsgBox("Lizenznummer ungültig. Bitte eingeben ")
                    Return False
                End If
            Else
                MsgBox("Lizenznummer ungültig. Bitte eingeben ")
                Return False
            End If
        Else
            MsgBox("Bitte Lizenznummer eingeben")
            Return False
        End If

    End Function

    ''' <summary>
    ''' Icons den PictureBoxen zu weisen
    ''' </summary>
    ''' <param name="Picture"></param>
    ''' <param name="bildImage"></param>
    ''' <param name="yWert"></param>
    ''' <param name="XWert"></param>
    ''' <remarks></remarks>
    Private Sub IconEinfuegen(ByVal Picture As PictureBox, ByVal bildImage As Image, ByVal yWert As Integer, ByVal XWert As Integer)
        Dim point As Point
        point = New Point
        point.Y = yWert
        point.X = XWert
        Picture.Image = bildImage
        Picture.Location = point
    End Sub
    ''' <summary>
    ''' Plausiprüfung Daten
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function EingabePruefen() As Boolean
        Dim PlzMindestlaenge As Integer
        Try
            If Me.LizenzSchonRegistriert = False Then
                If Me.txtFirma.Text.Length < 1 Then
                    OrderMeldung("Bitte Firma eintragen.", "Firma fehlt")
                    Me.txtFirma.Focus()
                    Return False
                End If
            End If

            If Me.txtVorname.Text.Length < 1 Then
                OrderMeldung("Bitte Vornamen eintragen.", "Vorname fehlt")
                Me.txtVorname.Focus()
                Return False
            End If

            If Me.txtNachname.Text.Length < 3 Then
                OrderMeldung("Bitte Nachnamen fehlt.", "Nachname fehlt")
                Me.txtNachname.Focus()
                Return False
            End If

            If Me.txtStrasse.Text.Length < 5 Then
                OrderMeldung("Straßenangabe fehlt. Bitte nachtragen.", "Straßenangabe fehlt")
                Me.txtStrasse.Focus()
                Return False
            End If

            ' Only length is checked here; the KeyPress handler limits typing to digits. Example:
            ' "8001" passes for Schweiz (4 of 4), while "1234" fails for Deutschland (needs 5).
            PlzMindestlaenge = 5
            If Me.cmbLand.Text <> "Deutschland" Then PlzMindestlaenge = 4

            If Me.txtPlz.Text.Length < PlzMindestlaenge Then
                OrderMeldung("Postleitzahl fehlt oder falsch. Bitte korrigieren.", "PLZ fehlt")
                Me.txtPlz.Focus()
                Return False
            End If

            If Me.txtOrt.Text.Length < 1 Then
                OrderMeldung("Ortsangabe fehlt. Bitte nachtragen.", "Ort fehlt")
                Me.txtOrt.Focus()
                Return False
            End If

            ' The empty check comes before CheckEMail, so a blank field shows the "missing"
            ' message instead of "invalid".
            If Me.txtEMail.Text.Length < 1 Then
                OrderMeldung("Mailadresse fehlt. Bitte nachtragen.", "E-Mailadresse fehlt")
                Me.txtEMail.Focus()
                Return False
            End If


            If tools.tool.CheckEMail(Me.txtEMail.Text.ToString) = False Then
                OrderMeldung("Mailadresse ungültig. Bitte korrigieren.", "E-Mail ungültig")
                Me.txtEMail.Focus()
                Return False
            End If

            ' The comparison is exact and case-sensitive, so differing letter case fails it.
            If Me.txtEMail.Text <> Me.txtEMail2.Text Then
                OrderMeldung("Kontrolleingabe  der Mailadresse fehlerhaft. Bitte korrigieren.", "Kontrolleingabe fehlerhaft")
                Me.txtEMail2.Focus()
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Any exception during validation shows a numbered message and returns False, so no
            ' registration request is sent.
            MessageBox.Show("Meldung 1052" & vbNewLine & ex.Message)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' OrderMeldung
    ''' </summary>
    ''' <param name="Meldung">zu zeigender Text</param>
    ''' <param name="Title">Überschrift</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OrderMeldung(ByVal Meldung As String, ByVal Title As String)
        MessageBox.Show(Meldung, Title, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        Return Nothing
    End Function

    ''' <summary>
    ''' Asc gives the character code, and Keys.D0 to Keys.D9 (48 to 57) match the characters '0' to
    ''' '9', while Keys.Back (8) matches backspace. Every other typed character is marked handled
    ''' and never reaches the text box.
    ''' </summary>
    Private Sub txtPlz_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPlz.KeyPress
        ' Gab der Anwender gerade eine Ziffer oder einen Backspace ein?
        Select Case Asc(e.KeyChar)
            Case Keys.D0 To Keys.D9, Keys.Back
                ' Gültige Eingabe, nichts tun
            Case Else
                ' Ungültig! Eingabe ignorieren!
                e.Handled = True
        End Select
    End Sub
    ''' <summary>
    ''' Closes the dialog without contacting the server.
    ''' </summary>
    Private Sub btAbbrechen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAbbrechen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clicking the license image opens the help file.
    ''' </summary>
    Private Sub PictureBox1_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox1.Click
        GlobalDefs.HilfeDateiaufrufen()
    End Sub

End Class
