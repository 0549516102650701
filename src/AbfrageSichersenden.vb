' Shows a borderless yes/no dialog asking whether a message should be sent securely. The
' constructor sets up logging and the settings object before the designer controls are built, and
' the load handler styles the form and takes its icon from the passed image list. Each button
' stores the answer, records whether to ask again, and closes the form, after which a caller reads
' SicherSendengewuenscht.
Imports tools
Public Class AbfrageSichersenden
    Private IniSettings As IniSettings
    Private ImageListe As ImageList
    ''' <summary>
    ''' Stays False unless Ja is clicked, so closing the dialog any other way reports no secure
    ''' sending.
    ''' </summary>
    Private SicherSendenAktiv As Boolean = False
    Private ini As IniSettings
    Private RotesKreuzZumBeendengeklickt As Boolean = True

    Public Sub New(iniDatei As String, ImageList As ImageList, Logpfad As String)
        ImageListe = ImageList

        Lizenztool.InitializeDLL("LICENSE_KEY_PLACEHOLDER")
        log.LogPfadFestlegen(Logpfad)
        ini = New IniSettings(iniDatei, Logpfad)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    Public ReadOnly Property SicherSendengewuenscht As Boolean
        Get
            Return SicherSendenAktiv
        End Get
    End Property

    Private Sub AbfrageSichersenden_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.BackColor = Color.White
        Me.CenterToParent()
        Me.Icon = GlobalDefs.convBMPtoICO(ImageListe.Images(Enums.Icons.safesender_schluessel_64x64.ToString & ".png"))

        Me.Text = "Nachricht sicher senden?"
        lblHinweis.Text = "Nachricht sicher senden?"
        BtJA.Focus()
    End Sub
    Private Sub FormClose(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If RotesKreuzZumBeendengeklickt = True Then
            e.Cancel = False
        End If

    End Sub



    Private Sub BtNein_Click(sender As Object, e As EventArgs) Handles btNein.Click
        SicherSendenAktiv = False
        If chkAbfrageSichersenden.Checked = True Then
            ' A ticked checkbox turns the question off for later sends, and an unticked one keeps
            ' it on.
            ini.AskSaveSend = False
        Else
            ini.AskSaveSend = True
        End If
        RotesKreuzZumBeendengeklickt = False
        Me.Close()
    End Sub

    Private Sub BtJA_Click(sender As Object, e As EventArgs) Handles BtJA.Click
        SicherSendenAktiv = True
        If chkAbfrageSichersenden.Checked = True Then
            ini.AskSaveSend = False
        Else
            ini.AskSaveSend = True
        End If
        ' Marks this close as coming from a button.
        RotesKreuzZumBeendengeklickt = False
        Me.Close()
    End Sub
End Class
