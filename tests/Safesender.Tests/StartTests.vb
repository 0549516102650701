Imports Safesender

''' <summary>The start and "sicher senden", each
''' run from the host example.</summary>
Public Class StartTests

    Public Sub New()
        ' Runs before each test, as in SendTests.
        Umgebung.Zuruecksetzen()
    End Sub

    <Fact>
    Public Sub Start_LegtOrdnerAnSchreibtLogUndZeigtVierKnoepfe()
        ' Zuruecksetzen has already recreated the folders, so they are deleted again here and the
        ' start itself must create every one of them.
        Directory.Delete(GlobalDefs.AppPathRoot, True)
        Using Fenster = Umgebung.Starten()
            For Each Ordner In {"Config", "Data", "Log", "Temp", "Template"}
                Assert.True(Directory.Exists(GlobalDefs.AppPathRoot & Ordner), Ordner)
            Next
            Dim Log As String = Umgebung.LogText()
            Assert.Contains("Installationsverzeichnis", Log)
            ' No update server can be reached here, so the log must record that the check failed.
            Assert.Contains("Updateprüfung nicht möglich", Log)
            For Each Beschriftung In {"sicher senden", "Einstellungen", "SMS-senden", "Hilfe"}
                Assert.NotNull(Umgebung.Knopf(Fenster, Beschriftung))
            Next
        End Using
    End Sub

    <Theory>
    <InlineData("", "", "", "Kein Mailempfänger angegeben")>
    <InlineData("a@example.org; b@example.org", "", "", "Mehr als ein Empfänger angegeben")>
    <InlineData("a@example.org", "c@example.org", "", "Sichere E-Mails dürfen keine CC Empfänger enthalten.")>
    <InlineData("a@example.org", "", "c@example.org", "Sichere E-Mails dürfen keine BCC Empfänger enthalten.")>
    Public Sub SicherSenden_PrueftEmpfaenger(An As String, CC As String, BCC As String, Titel As String)
        Using Fenster = Umgebung.Starten(), d As New Dialoge
            Fenster.txtAn.Text = An
            Fenster.txtCC.Text = CC
            Fenster.txtBCC.Text = BCC
            Umgebung.Knopf(Fenster, "sicher senden").PerformClick()
            ' Each invalid recipient set produces exactly one message box, and its title prefixes
            ' the kept text.
            Assert.StartsWith(Titel & ":", d.Meldungen.Single)
            ' After a refusal no Send dialog may be open.
            Assert.False(Application.OpenForms.OfType(Of Send).Any)
        End Using
    End Sub

    <Fact>
    Public Sub SicherSenden_OeffnetSendDialog()
        Using Fenster = Umgebung.Starten()
            Fenster.txtAn.Text = "bob@example.org"
            Fenster.txtBetreff.Text = "Angebot"
            Umgebung.Knopf(Fenster, "sicher senden").PerformClick()
            Using Dialog = Application.OpenForms.OfType(Of Send).Single
                ' The recipient is held in a non-public field, so the test reads it through
                ' reflection.
                Assert.Equal("bob@example.org", GetType(Send).GetField("_Empfaengeradresse", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Dialog))
            End Using
        End Using
    End Sub

End Class
