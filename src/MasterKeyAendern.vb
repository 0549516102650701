Imports tools

''' <summary>
''' Dialog zum Ändern des MasterKey: der neue Schlüssel wird zweimal eingegeben und bei
''' Übereinstimmung in Settings.ini gespeichert. Der Aufrufer liest ihn danach aus IniSettings.
''' </summary>
Public Class MasterKeyAendern
    ''' <summary>
    ''' Used only to set the form icon.
    ''' </summary>
    Private ImageListe As ImageList
    ''' <summary>
    ''' Only decides whether Load shows the warning about documents protected with the previous key.
    ''' It is never compared with the entered values.
    ''' </summary>
    Private _aktuellerKey As String

    Public Sub New(aktuellerKey As String, ImageList As ImageList)
        ImageListe = ImageList
        _aktuellerKey = aktuellerKey
        log.LogPfadFestlegen(AppPathLog)
        InitializeComponent()
    End Sub

    Private Sub MasterKeyAendern_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = GlobalDefs.convBMPtoICO(ImageListe.Images(Enums.Icons.safesender_schluessel_64x64.ToString + ".png"))
        If String.IsNullOrEmpty(_aktuellerKey) Then
            lblHinweis.Text = ""
        Else
            lblHinweis.Text = "Dokumente, die mit dem bisherigen MasterKey verschlüsselt wurden, lassen sich nur mit dem bisherigen MasterKey öffnen."
        End If
    End Sub

    Private Sub btSpeichern_Click(sender As Object, e As EventArgs) Handles btSpeichern.Click
        If txtKeyNeu.Text = "" Then
            lblHinweis.Text = "Bitte neuen MasterKey angeben."
            txtKeyNeu.Focus()
            Exit Sub
        End If

        ' On a mismatch, the repetition field is focused and its text selected so it can be
        ' retyped at once.
        If txtKeyNeu.Text <> txtKeyWiederholung.Text Then
            lblHinweis.Text = "Die Eingaben stimmen nicht überein. Bitte MasterKey wiederholen."
            txtKeyWiederholung.Focus()
            txtKeyWiederholung.SelectAll()
            Exit Sub
        End If

        ' The key is written to Settings.ini through IniSettings.MasterPassword exactly as
        ' entered. MasterPasswordUsed is left unchanged.
        Dim Ini As New IniSettings(AppIniSettings, AppPathLog)
        Ini.MasterPassword = txtKeyNeu.Text
        log.Logschreiben("MasterKey geändert.")
        ' Only a successful save returns OK. Abbrechen just closes the form.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btAbbrechen_Click(sender As Object, e As EventArgs) Handles btAbbrechen.Click
        Me.Close()
    End Sub

End Class
