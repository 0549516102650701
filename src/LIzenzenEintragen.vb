' Activates a license key against the licensing server, using the account name and password held
' in the account license file. Load creates the account and settings objects that the save handler
' later reads, so saving depends on Load having run. The three masked-box events share
' Maskepruefen, which enables saving only while the key mask is complete. The save handler first
' checks that the product exists, then requests activation and parses the text reply into an
' activation-response enum. Each outcome is shown to the user, and the dialog closes on every path
' that completes or throws.
Imports tools

Public Class LIzenzenEintragen
    Private IniSettings As IniSettings
    Private ImageListe As ImageList
    Private LizenzSchonRegistriert As Boolean
    Private LizenzFirma As String
    Private AccountNr As String
    Private IniAcc As IniLicAcc

    Public Sub New( ImageList As ImageList, Logpfad As String)
        ImageListe = ImageList
        log.LogPfadFestlegen(Logpfad)
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' IniAcc and IniSettings are created here rather than in the constructor, so they exist only
    ''' once the form has loaded.
    ''' </summary>
    Private Sub LIzenzenEintragen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.CenterToParent()
        Me.Icon = GlobalDefs.convBMPtoICO(ImageListe.Images(Enums.Icons.safesender_lizenz_32x32.ToString + ".png"))
        Me.Text = "Lizenzierung und Registrierung"
        Me.btSpeichern.Enabled = False
        Me.lblHinweis.Text = ""
        IniAcc = New IniLicAcc(Safesender.GlobalDefs.LizenzdateiAccount, GlobalDefs.AppPathLog)
        IniSettings = New IniSettings(AppIniSettings, GlobalDefs.AppPathLog)
    End Sub
    Private Sub LIzenzenEintragen_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

    End Sub

    ''' <summary>
    ''' The three events share one check of mask completeness.
    ''' </summary>
    Private Sub MaskedTextBox1_MaskChanged(sender As Object, e As EventArgs) Handles MaskedTextBox1.MaskChanged
        Maskepruefen()
    End Sub

    Private Sub MaskedTextBox1_MouseLeave(sender As Object, e As EventArgs) Handles MaskedTextBox1.MouseLeave
        Maskepruefen()
    End Sub

    Private Sub MaskedTextBox1_KeyUp(sender As Object, e As EventArgs) Handles MaskedTextBox1.KeyUp
        Maskepruefen()
    End Sub
    ''' <summary>
    ''' The hint is cleared only for an incomplete mask, so any earlier message stays while the key
    ''' is complete.
    ''' </summary>
    Private Sub Maskepruefen()
        btSpeichern.Enabled = MaskedTextBox1.MaskCompleted
        If (Not MaskedTextBox1.MaskCompleted) Then
            lblHinweis.Text = ""

        End If
    End Sub

    ''' <summary>
    ''' Antwort is declared outside the Try so the catch block can log whatever reply was received
    ''' before the error.
    ''' </summary>
    Private Sub btSpeichern_Click(sender As Object, e As EventArgs) Handles btSpeichern.Click
        Dim Antwort As String = String.Empty
        Dim Response As IniEnums.eAktivierungsResponse
        Try
            Dim myHTTP As HttpUebertragung
            '' Produkt aktivieren
            myHTTP = New HttpUebertragung(GlobalDefs.AppPathLog, IniAcc.KontoName, IniAcc.Passwort)
            ' A result of zero means the server does not know the entered key.
            If (myHTTP.ProduktExist(MaskedTextBox1.Text) = 0) Then
                lblHinweis.Text = "Die angegebene Lizenz existiert nicht. Bitte Eingabe prüfen!"
                MaskedTextBox1.Focus()
                btSpeichern.Enabled = False
            Else
                Antwort = myHTTP.GetFunctionProduktReg(MaskedTextBox1.Text)
                ' An empty reply gets only a message, then reaches the Close after the outer If.
                If Antwort = String.Empty Then
                    MsgBox("Leere Antwort vom Lizenzierungsserver", MsgBoxStyle.MsgBoxHelp, "Leere Antwort")
                Else
                    Try
                        ' The reply must match an enum member name; any other text throws and is
                        ' handled just below.
                        Response = [Enum].Parse(GetType(IniEnums.eAktivierungsResponse), Antwort)
                    Catch ex As Exception
                        ' This value matches none of the cases below, so no further message
                        ' appears and the form closes after the outer If.
                        Response = IniEnums.eAktivierungsResponse.AktivierungFehlgeschlagen
                        MsgBox("Falsche Antwort vom Lizenzierungsserver", MsgBoxStyle.MsgBoxHelp, "Falsche Antwort")
                    End Try
                    '' Antwort auswerten
                    Select Case Response
                        Case IniEnums.eAktivierungsResponse.ProduktRegistrationSchonErfolgt
                            log.Logschreiben("Lizenz " & MaskedTextBox1.Text & " wurde bereits aktiviert. Bitte prüfen")
                            MsgBox("Diese Lizenz wurde bereits aktiviert", MsgBoxStyle.Information, "Lizenz bereits im Einsatz!")
                            Me.Close()
                        Case IniEnums.eAktivierungsResponse.ProduktRegistrationFehlgeschlagen
                            MsgBox("Produktaktivierung fehlgeschlagen. Bitte in einigen Minuten erneut probieren", MsgBoxStyle.Information, "Produktaktivierung fehlgeschlagen")
                            Me.Close()
                        Case IniEnums.eAktivierungsResponse.ProduktRegistrationErfolgreich
                            log.Logschreiben("Lizenz erfolgreich aktiviert: " & MaskedTextBox1.Text)
                            MsgBox("Lizenz erfolgreich aktiviert", MsgBoxStyle.Information, "Produktaktivierung erfolgreich")
                            ' Stores yesterday as the last license control. For example, at 10:00
                            ' on a given day it stores 10:00 on the previous day.
                            Me.IniSettings.LastLicenseControl = DateAdd(DateInterval.Day, -1, Date.Now())
                            Me.Close()
                    End Select
                End If
            End If
            ' Every path that does not throw reaches this line, including the unknown-key and
            ' empty-reply branches.
            Me.Close()
        Catch ex As Exception
            ' Both the log entry and the message box include the raw server reply with the
            ' exception text.
            log.Logschreiben("Fehler bei Lizenz Speichern. Result: " & Antwort & " Fehler: " & ex.Message())
            MessageBox.Show("Fehler beim Speichern der Lizenz. Result: " & Antwort & vbNewLine & " Fehler: " & ex.Message())
            Me.Close()
        End Try
    End Sub
End Class
