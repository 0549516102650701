Imports tools
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' Auswahl eines SMS-Empfängers aus den Outlook-Kontakten mit Mobilnummer. Nach dem Schließen stehen
''' Mobilnummer, Vorname und Nachname des übernommenen Kontakts bereit; bei Abbruch sind sie leer.
''' </summary>
Public Class KontaktSms

    ''' <summary>
    ''' Only Uebernehmen fills these three fields, and the cancel button clears them again. After
    ''' the dialog closes, an empty Mobilnummer means that no contact was taken.
    ''' </summary>
    Public Mobilnummer As String = String.Empty
    Public Vorname As String = String.Empty
    Public Nachname As String = String.Empty

    Private lvwColumnSorter As ListViewColumnSorter

    Public Sub New()
        log.LogPfadFestlegen(AppPathLog)
        InitializeComponent()

        ' Column 1 holds the last name, following the sub-item order in KontakteLaden. The list
        ' therefore starts sorted by last name.
        lvwColumnSorter = New ListViewColumnSorter()
        lvwColumnSorter.SortColumn = 1
        lvwColumnSorter.Order = SortOrder.Ascending
        lvKontakte.ListViewItemSorter = lvwColumnSorter
    End Sub

    Private Sub KontaktSms_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.CenterToParent()
        ' The take-over button stays disabled until a row is selected. lblHinweis is cleared so
        ' that KontakteLaden can treat an empty label as meaning no error occurred.
        btUebernehmen.Enabled = False
        lblHinweis.Text = ""
        KontakteLaden()
    End Sub

    ''' <summary>
    ''' Liest den Standard-Kontaktordner von Outlook und zeigt jeden Kontakt mit Mobilnummer.
    ''' </summary>
    Private Sub KontakteLaden()
        ' The matching EndUpdate and the default cursor are restored in Finally, even when reading
        ' from Outlook throws.
        Cursor = Cursors.WaitCursor
        lvKontakte.BeginUpdate()
        lvKontakte.Items.Clear()
        Try
            Dim Kontakte As Outlook.Items = AddinModule.CurrentInstance.OutlookApp.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts).Items
            ' The contacts folder can also hold items that are not ContactItem, such as
            ' distribution lists. Each entry is therefore type-checked before the cast.
            For Each Eintrag As Object In Kontakte
                If TypeOf Eintrag Is Outlook.ContactItem Then
                    Dim Kontakt As Outlook.ContactItem = CType(Eintrag, Outlook.ContactItem)
                    If Not String.IsNullOrEmpty(Kontakt.MobileTelephoneNumber) Then
                        ' FirstName and LastName may be Nothing, so If(...,"") keeps the sub-item
                        ' texts non-null for Uebernehmen. The order is first name, last name, then
                        ' mobile number.
                        Dim Zeile As New ListViewItem(If(Kontakt.FirstName, ""))
                        Zeile.SubItems.Add(If(Kontakt.LastName, ""))
                        Zeile.SubItems.Add(Kontakt.MobileTelephoneNumber)
                        lvKontakte.Items.Add(Zeile)
                    End If
                End If
            Next
        Catch ex As Exception
            log.Logschreiben("Fehler beim Lesen der Outlook-Kontakte: " & ex.Message)
            lblHinweis.Text = "Die Outlook-Kontakte konnten nicht gelesen werden."
        Finally
            lvKontakte.EndUpdate()
            Cursor = Cursors.Default
        End Try

        ' The empty-list hint is only set when no error text is already shown, so an Outlook
        ' failure message is not overwritten.
        If lvKontakte.Items.Count = 0 And lblHinweis.Text = "" Then
            lblHinweis.Text = "Keine Kontakte mit Mobilnummer vorhanden."
        End If
    End Sub

    Private Sub lvKontakte_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvKontakte.ColumnClick
        ' Clicking the current sort column toggles the direction. Clicking a different column
        ' sorts by that column, ascending.
        If e.Column = lvwColumnSorter.SortColumn Then
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If
        lvKontakte.Sort()
    End Sub

    Private Sub lvKontakte_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvKontakte.SelectedIndexChanged
        ' Keeps the button in step with the selection.
        btUebernehmen.Enabled = lvKontakte.SelectedItems.Count > 0
    End Sub

    Private Sub lvKontakte_DoubleClick(sender As Object, e As EventArgs) Handles lvKontakte.DoubleClick
        Uebernehmen()
    End Sub

    Private Sub btUebernehmen_Click(sender As Object, e As EventArgs) Handles btUebernehmen.Click
        Uebernehmen()
    End Sub

    Private Sub Uebernehmen()
        ' A double-click can fire with no row selected, so this guard protects the SubItems access
        ' below.
        If lvKontakte.SelectedItems.Count = 0 Then Exit Sub
        Dim Zeile As ListViewItem = lvKontakte.SelectedItems(0)
        Vorname = Zeile.SubItems(0).Text
        Nachname = Zeile.SubItems(1).Text
        Mobilnummer = Zeile.SubItems(2).Text
        ' DialogResult OK tells a ShowDialog caller that a contact was taken.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btAbbrechen_Click(sender As Object, e As EventArgs) Handles btAbbrechen.Click
        ' Cancel clears all three fields and closes the form without setting DialogResult to OK.
        Mobilnummer = String.Empty
        Vorname = String.Empty
        Nachname = String.Empty
        Me.Close()
    End Sub

End Class
