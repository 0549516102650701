Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Outlook
Imports Safesender

''' <summary>The question on "Senden" (AbfrageSichersenden) and the help page, each run
''' from the host example.</summary>
Public Class AbfrageTests

    Private ReadOnly Ini As IniSettings

    ''' <summary>
    ''' The environment is reset before the settings object is built, so AskSaveSend = True is each
    ''' test's starting state unless the test clears it. The tests read AskSaveSend and LastUse back
    ''' through this object after the add-in has acted.
    ''' </summary>
    Public Sub New()
        Umgebung.Zuruecksetzen()
        Ini = New IniSettings(GlobalDefs.AppIniSettings, GlobalDefs.AppPathLog) With {.AskSaveSend = True}
    End Sub

    ''' <summary>Answers the question: ticks "in Zukunft nicht mehr fragen" or not, then "Ja" or "Nein".</summary>
    Private Shared Function Antworten(Ja As Boolean, NichtMehrFragen As Boolean) As Action(Of Form)
        ' The step gets the question form and sets the checkbox before clicking. The click handler
        ' therefore sees the chosen "ask no more" state when it decides what to store.
        Return Sub(f)
                   Dim Abfrage = CType(f, AbfrageSichersenden)
                   Abfrage.chkAbfrageSichersenden.Checked = NichtMehrFragen
                   If Ja Then Abfrage.BtJA.PerformClick() Else Abfrage.btNein.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' In both checkbox states, Yes must open the Send dialog and keep the mail out of the Outbox.
    ''' AskSaveSend must end as the inverse of the tick, and LastUse must lie within the last
    ''' minute.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Senden_Ja_OeffnetSendDialogUndHaeltMailZurueck(NichtMehrFragen As Boolean)
        Using Fenster = Umgebung.Starten(), d As New Dialoge(Antworten(True, NichtMehrFragen))
            Umgebung.MailSchreiben(Fenster)
            Fenster.btSenden.PerformClick()
            Assert.IsType(Of AbfrageSichersenden)(d.Formulare.Single)
            ' The Send dialog stays open after the click, so Using disposes it and it cannot leak
            ' into later tests.
            Using Dialog = Application.OpenForms.OfType(Of Send).Single
                Assert.Empty(Umgebung.Mails("Outbox"))
                Assert.Equal(Not NichtMehrFragen, Ini.AskSaveSend)
                Assert.InRange(Ini.LastUse, Date.Now.AddMinutes(-1), Date.Now)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' No sends the mail unchanged. The Outbox must hold one mail folder whose Mail.txt contains
    ''' the typed text and which holds every attachment by name.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub Senden_Nein_SendetMailWieSieIst(NichtMehrFragen As Boolean)
        Using Fenster = Umgebung.Starten(), d As New Dialoge(Antworten(False, NichtMehrFragen))
            Umgebung.MailSchreiben(Fenster)
            Fenster.btSenden.PerformClick()
            Assert.IsType(Of AbfrageSichersenden)(d.Formulare.Single)
            Assert.False(Application.OpenForms.OfType(Of Send).Any)
            Dim Mail As String = Umgebung.Mails("Outbox").Single
            Assert.Contains(Umgebung.Mailtext, File.ReadAllText(Path.Combine(Mail, "Mail.txt")))
            ' The attachment name is passed as the assertion message, so a failure names the
            ' missing file.
            Assert.All(Umgebung.Anhaenge, Sub(Name) Assert.True(File.Exists(Path.Combine(Mail, Name)), Name))
            Assert.Equal(Not NichtMehrFragen, Ini.AskSaveSend)
        End Using
    End Sub

    <Fact>
    Public Sub Senden_OhneAbfrage_SendetOhneFrage()
        ' With the question switched off before start, no dialog may open and exactly one mail
        ' must reach the Outbox.
        Ini.AskSaveSend = False
        Using Fenster = Umgebung.Starten(), d As New Dialoge
            Umgebung.MailSchreiben(Fenster)
            Fenster.btSenden.PerformClick()
            Assert.Empty(d.Formulare)
            Assert.Single(Umgebung.Mails("Outbox"))
        End Using
    End Sub

    ''' <summary>The send path has its own copy of the recipient checks of "sicher senden".</summary>
    <Theory>
    <InlineData("", "", "", "Kein Mailempfänger angegeben")>
    <InlineData("a@example.org; b@example.org", "", "", "Mehr als ein Empfänger angegeben")>
    <InlineData("a@example.org", "c@example.org", "", "Sichere E-Mails dürfen keine CC Empfänger enthalten.")>
    <InlineData("a@example.org", "", "c@example.org", "Sichere E-Mails dürfen keine BCC Empfänger enthalten.")>
    Public Sub Senden_Ja_PrueftEmpfaenger(An As String, CC As String, BCC As String, Titel As String)
        ' Each row expects exactly one message whose title, the part before the colon, names the
        ' refused rule. It also expects neither a Send dialog nor an Outbox mail.
        Using Fenster = Umgebung.Starten(), d As New Dialoge(Antworten(True, False))
            Umgebung.MailSchreiben(Fenster, An)
            Fenster.txtCC.Text = CC
            Fenster.txtBCC.Text = BCC
            Fenster.btSenden.PerformClick()
            Assert.StartsWith(Titel & ":", d.Meldungen.Single)
            Assert.False(Application.OpenForms.OfType(Of Send).Any)
            Assert.Empty(Umgebung.Mails("Outbox"))
        End Using
    End Sub

    ''' <summary>After a refused check the corrected mail must be asked about again, not sent in plain.</summary>
    <Fact>
    Public Sub Senden_NachAbgelehnterPruefung_FragtErneut()
        ' Two answer steps are queued, one per Senden click. The empty recipient fails the first
        ' check, and the corrected mail must raise the question again, so both forms are counted.
        Using Fenster = Umgebung.Starten(), d As New Dialoge(Antworten(True, False), Antworten(True, False))
            Umgebung.MailSchreiben(Fenster, "")
            Fenster.btSenden.PerformClick()
            Fenster.txtAn.Text = "bob@example.org"
            Fenster.btSenden.PerformClick()
            Assert.Equal(2, d.Formulare.Count)
            Assert.Empty(Umgebung.Mails("Outbox"))
            ' No Using covers the Send dialog opened by the second Yes, so it is disposed here.
            Application.OpenForms.OfType(Of Send).Single.Dispose()
        End Using
    End Sub

    ''' <summary>The checks and the Send dialog take the mail being sent, also when no inspector is open
    ''' (an inline reply in the reading pane).</summary>
    <Fact>
    Public Sub Senden_Ja_OhneInspector_NimmtDieGesendeteMail()
        ' No inspector is active, so ItemSend is raised by hand with a new mail item. The event
        ' must be cancelled, and the Send dialog must work on that item.
        Using Fenster = Umgebung.Starten(), d As New Dialoge(Antworten(True, False))
            Dim App = AddinModule.CurrentInstance.OutlookApp
            App.ActiveInspector = Nothing
            Dim Antwort = CType(App.CreateItem(OlItemType.olMailItem), MailItem)
            Antwort.To = "bob@example.org"
            Dim e As New ADXOlItemSendEventArgs(Antwort)
            Host.Komponenten(Of ADXOutlookAppEvents)(AddinModule.CurrentInstance).Single.RaiseItemSend(e)
            Assert.True(e.Cancel)
            Application.OpenForms.OfType(Of Send).Single.btSenden.PerformClick()
            ' In the demo state, sending from the dialog reports the expired licence. The Outbox
            ' mail must still carry the To address of the raised item.
            Assert.StartsWith("Demo-Lizenz abgelaufen.:", d.Meldungen.Single)
            Dim Mail As String = File.ReadAllText(Path.Combine(Umgebung.Mails("Outbox").Single, "Mail.txt"))
            Assert.Contains("An: bob@example.org", Mail)
        End Using
    End Sub

    <Fact>
    Public Sub Hilfe_OeffnetHilfeseite()
        Const Hilfeseite As String = "https://projekte.vendor.example/projects/safesender/wiki"
        ' The browser log is removed first so that only the address opened by this click is seen.
        ' The wait polls until an address has been logged before comparing.
        File.Delete(Umgebung.BrowserProtokoll)
        Umgebung.BrowserAdresseErwarten(Hilfeseite)
        Using Fenster = Umgebung.Starten()
            Umgebung.Knopf(Fenster, "Hilfe").PerformClick()
            LizenzServer.Warten(Function() Umgebung.BrowserAdressen.Any)
            Assert.Equal({Hilfeseite}, Umgebung.BrowserAdressen)
        End Using
    End Sub

End Class
