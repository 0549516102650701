Imports tools

''' <summary>
''' Dialog für vergessene Kontodaten: der Lizenzserver sendet die Kontodaten an die E-Mail-Adresse
''' des Kundenkontos. Die Antwort des Servers steht in lblHinweis.
''' </summary>
Public Class KundenKontoVergessen
    ''' <summary>
    ''' Used only to set the form icon in Load.
    ''' </summary>
    Private ImageListe As ImageList
    ''' <summary>
    ''' Kept so that the HttpUebertragung created in btAnfordern_Click logs to the same path as this
    ''' form.
    ''' </summary>
    Private _LogPfad As String

    Public Sub New(ImageList As ImageList, LogPfad As String)
        ImageListe = ImageList
        _LogPfad = LogPfad
        log.LogPfadFestlegen(LogPfad)
        InitializeComponent()
    End Sub

    Private Sub KundenKontoVergessen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.CenterToParent()
        ' The image key is the enum member name plus ".png", here "safesender_lizenz_32x32.png".
        Me.Icon = GlobalDefs.convBMPtoICO(ImageListe.Images(Enums.Icons.safesender_lizenz_32x32.ToString + ".png"))
        Me.lblHinweis.Text = ""
    End Sub

    Private Sub btAnfordern_Click(sender As Object, e As EventArgs) Handles btAnfordern.Click
        Dim Adresse As String = txtEMail.Text.Trim

        ' The address is checked locally first, so an invalid address never reaches the server.
        If Not tools.tool.CheckEMail(Adresse) Then
            HinweisSetzen("Bitte eine gültige E-Mail-Adresse eingeben.", True)
            txtEMail.Focus()
            Exit Sub
        End If

        ' The request runs on the UI thread. Finally restores the cursor even if it throws, and
        ' the exception then leaves the handler.
        Cursor = Cursors.WaitCursor
        Dim Antwort As String
        Try
            ' The account name and password are empty because the lookup goes by e-mail address
            ' only.
            Dim myHTTP As New HttpUebertragung(_LogPfad, "", "")
            Antwort = myHTTP.GetAccountNrOverMail(Adresse)
        Finally
            Cursor = Cursors.Default
        End Try

        Dim Code As Integer
        ' The server answers with a number as text. Anything that does not parse is shown as it
        ' is.
        If Not Integer.TryParse(Antwort, Code) Then
            HinweisSetzen("Unerwartete Antwort vom Lizenzserver: " & Antwort, True)
        ElseIf Code = IniEnums.eAktivierungsResponse.Ok Then
            HinweisSetzen("Die Kontodaten wurden an " & Adresse & " gesendet.", False)
        ElseIf Code = IniEnums.eAktivierungsResponse.AccountEMailkontoNichtermitteltWerden Then
            HinweisSetzen("Zu dieser E-Mail-Adresse wurde kein Kundenkonto gefunden. Bitte Eingabe prüfen!", True)
        ElseIf Code = IniEnums.eAktivierungsResponse.AccountEMailSendenFehlgeschlagen Then
            HinweisSetzen("Die E-Mail mit den Kontodaten konnte nicht gesendet werden. Bitte später erneut probieren.", True)
        ElseIf Code >= -5 And Code <= -2 Then
            HinweisSetzen("Der Lizenzserver ist nicht erreichbar (" & Code & "). Internetverbindung vorhanden?", True)
        ElseIf Code < 0 Then
            HinweisSetzen("Der Lizenzserver hat die Anfrage abgelehnt (" & Code & ").", True)
        Else
            HinweisSetzen("Unerwartete Antwort vom Lizenzserver: " & Antwort, True)
        End If

        ' Every request is logged with the address and the raw answer, whatever the outcome.
        log.Logschreiben("Kontodaten anfordern für " & Adresse & ". Antwort: " & Antwort)
    End Sub

    Private Sub HinweisSetzen(Text As String, Fehler As Boolean)
        ' Red marks an error and green marks success.
        lblHinweis.ForeColor = If(Fehler, Color.Red, Color.Green)
        lblHinweis.Text = Text
    End Sub

    Private Sub btSchliessen_Click(sender As Object, e As EventArgs) Handles btSchliessen.Click
        Me.Close()
    End Sub

End Class
