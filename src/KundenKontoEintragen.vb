' Lets the user register a customer account name that the licensing server must confirm before it
' is stored. The masked box's three events all run Maskepruefen, which enables the save button
' only while the mask is complete. Pressing save calls KontoPruefen first. Only when the server
' reports the account as existing are the name, the current time and the company it returned
' assigned to an IniLicAcc for the account license file, and the form then closes. Two link labels
' open the forgotten-account and registration dialogs modally.
Imports tools

Public Class KundenKontoEintragen
    Private IniSettings As IniSettings
    Private ImageListe As ImageList
    Private _LogPfad As String
    Private LizenzSchonRegistriert As Boolean
    Private LizenzFirma As String
    Private AccountNr As String

    ''' <summary>
    ''' The image list is kept for the window icon and for the child dialogs, and the log path is
    ''' set before the designer controls are built.
    ''' </summary>
    Public Sub New( ImageList As ImageList, Logpfad As String)
        ImageListe = ImageList
        log.LogPfadFestlegen(Logpfad)
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The save button starts disabled, and only Maskepruefen enables it again.
    ''' </summary>
    Private Sub KundenKontoEintragen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.CenterToParent()
        Me.Icon = GlobalDefs.convBMPtoICO(ImageListe.Images(Enums.Icons.safesender_lizenz_32x32.ToString + ".png"))
        Me.Text = "Lizenzierung und Registrierung"
        Me.btSpeichern.Enabled = False
        Me.lblHinweis.Text = ""
    End Sub

    ''' <summary>
    ''' Setting Text here raises none of the three events wired below. The button therefore stays
    ''' disabled until the user types or the pointer leaves the box, even if the stored name already
    ''' fills the mask.
    ''' </summary>
    Private Sub KundenKontoEintragen_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Dim IniLizAccount As IniLicAcc
        IniLizAccount = New IniLicAcc(Safesender.GlobalDefs.LizenzdateiAccount, GlobalDefs.AppPathLog)
        MaskedTextBox1.Text = IniLizAccount.KontoName
    End Sub

    ''' <summary>
    ''' All three events run the same check, so the button state follows the mask after edits, mask
    ''' changes or pointer movement.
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
    ''' The hint is cleared only when the mask is incomplete, so a server result stays visible while
    ''' the entry remains complete.
    ''' </summary>
    Private Sub Maskepruefen()
        btSpeichern.Enabled = MaskedTextBox1.MaskCompleted
        If (Not MaskedTextBox1.MaskCompleted) Then
            lblHinweis.Text = ""

        End If
    End Sub

    ''' <summary>
    ''' Nothing is stored unless the server check passes; on failure the form stays open with the
    ''' button disabled.
    ''' </summary>
    Private Sub btSpeichern_Click(sender As Object, e As EventArgs) Handles btSpeichern.Click
        If KontoPruefen() Then
            Dim IniLizAccount As IniLicAcc
            IniLizAccount = New IniLicAcc(Safesender.GlobalDefs.LizenzdateiAccount, GlobalDefs.AppPathLog)
            IniLizAccount.KontoName = MaskedTextBox1.Text
            IniLizAccount.ErstelltAm = Date.Now.ToString
            IniLizAccount.Firma = LizenzFirma
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Queries the server with the entered name and an empty password. On success it caches the
    ''' returned company in LizenzFirma, which btSpeichern_Click then assigns.
    ''' </summary>
    Private Function KontoPruefen() As Boolean
        Dim myHTTP As HttpUebertragung
        myHTTP = New HttpUebertragung(GlobalDefs.AppPathLog, MaskedTextBox1.Text, "")
        If (Not myHTTP.AccountExists()) Then
            lblHinweis.Text = "Das angegebene Konto existiert nicht. Bitte Eingabe prüfen!"
            MaskedTextBox1.Focus()
            btSpeichern.Enabled = False
            log.Logschreiben("KontoPruefen. Account konnte nicht ermittelt werden " & MaskedTextBox1.Text)
            Return False
        Else
            LizenzFirma = myHTTP.GetAccountFirma()
            lblHinweis.Text = "KundenKonto gültig und vorhanden."
            log.Logschreiben("KontoPruefen. Account konnte ermittelt werden. Konto:" & MaskedTextBox1.Text & " Firma: " & LizenzFirma)
            Return True
        End If

    End Function

  
    ''' <summary>
    ''' Both link dialogs are shown modally, and their results are not read.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim oKundenKontoVergessen As New KundenKontoVergessen(ImageListe, GlobalDefs.AppPathLog)
        oKundenKontoVergessen.ShowDialog()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim oRegistrierung As New Registrierung(ImageListe, GlobalDefs.AppPathLog)
        oRegistrierung.ShowDialog()

    End Sub

End Class
