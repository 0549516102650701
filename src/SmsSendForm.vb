' Lets the user enter a message and a mobile number and submit it as an SMS through
' HttpUebertragung, using account credentials read from an IniLicAcc file. On load the form checks
' the license status and queries the SMS account balance, and closes itself if either check fails.
' The send button is enabled only while the message box holds text. The click handler queries the
' balance again, sends only when it is positive, logs the numeric result and then closes the form.
' The number can also come from the KontaktSms dialog, and the contact name it shows is cleared by
' any keystroke in the number box.
Imports tools

Public Class SmsSendForm

    Private Ini As IniSettings

    Private ImageListe As ImageList
    Private ProxyIni As IniProxy
    Private iniAcc As IniLicAcc
    Private IniUsr As IniLicUsr

    Private Lizenzpruefung As Lizenzpruefung

    Public Sub New(ImageList As ImageList)
        ' Initialisierung vom Lizenztool aufrufen "Entwicklerlizenz"
        Lizenztool.InitializeDLL("LIZENZSCHLUESSEL_PLATZHALTER")

        ' Log init festlegen
        log.LogPfadFestlegen(AppPathLog)

        ' The image list must be stored before Load runs, because Load takes the window icon and
        ' the picture from it by key.
        ImageListe = ImageList
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Proxy Ini erstellen
        ProxyIni = New IniProxy(AppPathLog)

        ' Lizenzen
        iniAcc = New IniLicAcc(LizenzdateiAccount, AppPathLog)

        ' Lizenzzugriff
        Lizenzpruefung = New Lizenzpruefung
    End Sub

    Private Sub SmsSendForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Ini = New IniSettings(AppIniSettings, AppPathLog)
        IniUsr = New IniLicUsr(LizenzdateiAktivierung, AppPathLog)

        MaximizeBox = False
        MinimizeBox = False

        ' Stays disabled until txtSMSNachricht_TextChanged sees at least one character.
        btSmsSenden.Enabled = False

        Text = "SMS senden"
        CenterToParent()

        ' Keys are the enum member name plus ".png", so the image list must hold images under
        ' exactly these keys.
        Icon = convBMPtoICO(ImageListe.Images(Enums.Icons.safesender_sms_32x32.ToString + ".png"))

        PictureBox1.Image = ImageListe.Images(Enums.Icons.safesender_sms_64x64.ToString + ".png")

        ' Calling Close inside Load ends the form before it is shown, so no further setup runs.
        If Lizenzpruefung.LizenzStatus = False Then
            Close()
            Exit Sub
        End If

        ' The form closes when no message can be paid for; a balance of one still allows one SMS.
        If KontostandPruefen() < 1 Then
            Close()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Queries the balance once, shows it in the label and warns the user. A failed query (negative
    ''' value) and an empty account are both returned as 0, so callers need only test for less than
    ''' 1. For example, -1 gives the label "Guthaben: 0 Sms" and returns 0, while 5 gives "Guthaben:
    ''' 5 Sms" and returns 5.
    ''' </summary>
    Private Function KontostandPruefen() As Integer
        Dim iniUserAcc As New IniLicAcc(LizenzdateiAccount, AppPathLog)
        ' Credentials come from the iniAcc field created in the constructor.
        Dim hrc As New HttpUebertragung(AppPathLog, iniAcc.KontoName, iniAcc.Passwort)

        Dim Kontostand As Integer
        Kontostand = hrc.SmsAccountKontoStand

        Select Case Kontostand
            Case Is < 0
                lblSmsGuthabenValue.Text = "Guthaben: 0 Sms"
                MsgBox("Fehler bei der Abfrage des SMS-Dienst. Internetverbindung vorhanden?", MsgBoxStyle.Information, "Abfrage des SMS-Dienst nicht möglich")
                log.Logschreiben("Fehler bei der Abfrage des SMS-Dienst. Internetverbindung vorhanden? " & txtMobilnummer.Text)
                Kontostand = 0
            Case 0
                lblSmsGuthabenValue.Text = "Guthaben: 0 Sms"
                MsgBox("SMS konnte nicht versendet werden. Kein Guthaben vorhanden!", MsgBoxStyle.Information, "Kein SMS-Guthaben vorhanden.")
                log.Logschreiben("SMS konnte nicht versendet werden. Kein Guthaben vorhanden! " & txtMobilnummer.Text)
                Kontostand = 0
            Case Is > 0
                lblSmsGuthabenValue.Text = "Guthaben: " & Kontostand.ToString & " Sms"

        End Select
        Return Kontostand
    End Function

    ''' <summary>
    ''' Reads the credentials and the balance afresh, so the decision to send rests on the current
    ''' balance and not on the value shown at load.
    ''' </summary>
    Private Sub btSmsSenden_Click(sender As Object, e As System.EventArgs) Handles btSmsSenden.Click


        Dim iniUserAcc As New IniLicAcc(LizenzdateiAccount, AppPathLog)
        Dim hrc As New HttpUebertragung(AppPathLog, iniUserAcc.KontoName, iniUserAcc.Passwort)

        Dim Kontostand As Integer
        Kontostand = hrc.SmsAccountKontoStand

        If Kontostand < 0 Then
            MsgBox("Fehler bei der Abfrage des SMS-Dienst. Internetverbindung vorhanden?", MsgBoxStyle.Information, "Abfrage des SMS-Dienst nicht möglich")
            log.Logschreiben("Fehler bei der Abfrage des SMS-Dienst. Internetverbindung vorhanden? " & txtMobilnummer.Text)
        ElseIf Kontostand = 0 Then
            MsgBox("SMS konnte nicht versendet werden. Kein Guthaben vorhanden!", MsgBoxStyle.Information, "Kein SMS-Guthaben vorhanden.")
            log.Logschreiben("SMS konnte nicht versendet werden. Kein Guthaben vorhanden! " & txtMobilnummer.Text)
        ElseIf Kontostand > 0 Then


            ' A return value of 0 means the service accepted the message.
            Dim RückMeldung As Integer = hrc.SmsSend("", txtSMSNachricht.Text, txtMobilnummer.Text, "Safesender")


            Select Case RückMeldung
                Case 0
                    log.Logschreiben("Sms erfolgreich versendet an " & txtMobilnummer.Text)

                    MsgBox("SMS an " & txtMobilnummer.Text & " wurde erfolgreich eingereicht", MsgBoxStyle.Information, "SMS erfolgreich eingereicht")
                ' Codes 5 to 12 and 16 are only written to the log, and the user sees no message
                ' for them. A message box appears only for 0 and for codes not listed here.
                Case 5
                    log.Logschreiben("No_Connection_to_SMSC")
                Case 6
                    log.Logschreiben("No_or_Wrong_Username")
                Case 7
                    log.Logschreiben("No_or_Wrong_Passwort")
                Case 8
                    log.Logschreiben("No_or_Wrong_Reciptient")
                Case 9
                    log.Logschreiben("AuthentificationError")
                Case 10
                    log.Logschreiben("ResponeError")
                Case 11
                    log.Logschreiben("HttpStringError")
                Case 12
                    log.Logschreiben("AccountEmpty")
                Case 16
                    log.Logschreiben("JobSchonEinmalVersendet")
                Case Else

                    MsgBox("Fehler bei SMS-Versand (Rückmeldung: " & RückMeldung.ToString & " )")
                    log.Logschreiben("Fehler bei SMS-Versand (Rückmeldung: " & RückMeldung.ToString & " ) " & txtMobilnummer.Text)
            End Select

        End If

        ' The form closes after every outcome, including failures, so sending again means
        ' reopening it.
        Close()
    End Sub

    ''' <summary>
    ''' Up to 160 characters counts as one SMS and shows only the character count. Longer texts
    ''' reach the Select, where the first case in effect covers 161 to 305. For example, 400
    ''' characters falls in 306 To 469 and gives 3 SMS, and 931 or more gives 7. The label turns red
    ''' from 160 characters on.
    ''' </summary>
    Private Sub txtSMSNachricht_TextChanged(sender As Object, e As System.EventArgs) Handles txtSMSNachricht.TextChanged
        Dim smsAnzahl As Integer = 1

        If txtSMSNachricht.TextLength = 0 Then
            btSmsSenden.Enabled = False
        Else
            btSmsSenden.Enabled = True
        End If

        If txtSMSNachricht.TextLength < 161 Then
            lblEinzelAnzahlZeichen.Text = "Zeichen verwendet: " & txtSMSNachricht.TextLength
        Else

            Select Case txtSMSNachricht.TextLength

                Case 153 To 305
                    smsAnzahl = 2
                Case 306 To 469
                    smsAnzahl = 3
                Case 470 To 623
                    smsAnzahl = 4
                Case 624 To 777
                    smsAnzahl = 5
                Case 778 To 930
                    smsAnzahl = 6
                Case Is > 930
                    smsAnzahl = 7
            End Select
            lblEinzelAnzahlZeichen.Text = "Anzahl Zeichen: " & txtSMSNachricht.TextLength & "  Anzahl SMS: " & smsAnzahl.ToString
        End If

        If txtSMSNachricht.TextLength > 159 Then
            lblEinzelAnzahlZeichen.ForeColor = Color.Red
        Else
            lblEinzelAnzahlZeichen.ForeColor = Color.Black
        End If

    End Sub

    ''' <summary>
    ''' The dialog is modal. Its number and name are copied whichever way it was closed, and it is
    ''' disposed only after its properties have been read.
    ''' </summary>
    Private Sub btAdresswahl_Click(sender As Object, e As System.EventArgs) Handles btAdresswahl.Click
        Dim smsForm As New KontaktSms
        smsForm.ShowDialog()
        txtMobilnummer.Text = smsForm.Mobilnummer
        lblSmsEmpfaenger.Text = smsForm.Vorname & " " & smsForm.Nachname
        smsForm.Dispose()
    End Sub

    ''' <summary>
    ''' A typed number may no longer match the chosen contact, so the shown name is cleared on any
    ''' key.
    ''' </summary>
    Private Sub txtMobilnummer_KeyDown(sender As Object, e As EventArgs) Handles txtMobilnummer.KeyDown
        lblSmsEmpfaenger.Text = ""
    End Sub

    Private Sub Abbrechen_Click(sender As Object, e As System.EventArgs) Handles Abbrechen.Click
        Me.Close()
    End Sub

    Private Sub txtMobilnummer_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMobilnummer.KeyDown

    End Sub
End Class
