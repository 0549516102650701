Imports Safesender

''' <summary>Secure send from the Send dialog, the key mail to the own inbox and the key
''' by SMS, each run from the host example ("sicher senden", then "Senden" in the dialog). Unlicensed,
''' "Senden" first shows "Demo-Lizenz abgelaufen", which Dialoge answers.</summary>
Public Class SendTests

    ''' <summary>
    ''' Also the default recipient of MailSchreiben, and the name of the file under AppPathConfig
    ''' that the tests expect to exist after a successful send.
    ''' </summary>
    Private Const Empfaenger As String = "bob@example.org"

    Public Sub New()
        ' xUnit builds a new instance for each test, so every test starts with freshly reset
        ' folders and GlobalDefs state, and no outbox, inbox or stored key from an earlier test is
        ' left over.
        Umgebung.Zuruecksetzen()
    End Sub

    ''' <summary>Writes the mail and opens the Send dialog for it with "sicher senden".</summary>
    Private Shared Function SendDialog(Fenster As Verfassen) As Send
        ' Skipped when the window already has a recipient, so calling it again on the same window
        ' does not add the two attachments a second time.
        If Fenster.txtAn.Text = "" Then Umgebung.MailSchreiben(Fenster, Empfaenger)
        Umgebung.Knopf(Fenster, "sicher senden").PerformClick()
        ' Single fails when the click opened no Send form or when more than one Send form is open.
        Return Application.OpenForms.OfType(Of Send).Single
    End Function

    ''' <summary>The output of pdftotext or pdfdetach, Nothing when it fails (e.g. a wrong key).</summary>
    Private Shared Function Poppler(Programm As String, Argumente As String) As String
        Dim p = Process.Start(New ProcessStartInfo(Programm, Argumente) With {.UseShellExecute = False,
            .RedirectStandardOutput = True, .RedirectStandardError = True, .StandardOutputEncoding = Text.Encoding.UTF8})
        Dim Ausgabe As String = p.StandardOutput.ReadToEnd
        ' Stderr is read and thrown away so its pipe cannot fill up and stall the process before
        ' WaitForExit.
        p.StandardError.ReadToEnd()
        p.WaitForExit()
        ' A non-zero exit becomes Nothing, which is what the tests check for when the password is
        ' missing or wrong.
        Return If(p.ExitCode = 0, Ausgabe, Nothing)
    End Function

    Private Shared Function GesendetesPdf() As String
        ' Both Single calls require exactly one sent mail folder holding exactly one PDF. The
        ' quotes let the path go straight into an argument string, and callers that need a bare
        ' path trim them off.
        Return """" & Directory.GetFiles(Umgebung.Mails("Outbox").Single, "*.pdf").Single & """"
    End Function

    Private Shared Function Flach(Text As String) As String
        ' pdftotext wraps lines, so runs of spaces, CR and LF collapse to single spaces; "Demo" CR
        ' LF "  Text" becomes "Demo Text".
        Return String.Join(" ", Text.Split({" "c, vbCr(0), vbLf(0)}, StringSplitOptions.RemoveEmptyEntries))
    End Function

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub SicherSenden_PdfOeffnetNurMitSchluessel(KompletteMail As Boolean)
        Using Fenster = Umgebung.Starten(), d As New Dialoge
            Dim Dialog = SendDialog(Fenster)
            ' False sends only the attachments protected and leaves the body in the plain mail;
            ' True puts the whole mail into the PDF.
            Dialog.rbNurAnhangSave.Checked = Not KompletteMail
            ' Read before sending, because the dialog is disposed afterwards.
            Dim Schluessel As String = Dialog.txtSchluessel.Text
            Dialog.btSenden.PerformClick()
            ' The expired-demo box is the only message; Dialoge clicks its first button and the
            ' send goes ahead.
            Assert.StartsWith("Demo-Lizenz abgelaufen.:", d.Meldungen.Single)
            Assert.True(Dialog.IsDisposed)

            ' Without a user password pdftotext fails, which shows that the PDF is encrypted.
            Assert.Null(Poppler("pdftotext", GesendetesPdf() & " -"))
            Dim PdfText As String = Poppler("pdftotext", "-upw " & Schluessel & " " & GesendetesPdf() & " -")
            Dim Eingebettet As String = Poppler("pdfdetach", "-upw " & Schluessel & " -list " & GesendetesPdf())
            Dim Mail As String = File.ReadAllText(Path.Combine(Umgebung.Mails("Outbox").Single, "Mail.txt"))
            Assert.Contains("An: " & Empfaenger, Mail)
            Assert.All(Umgebung.Anhaenge, Sub(Name) Assert.Contains(Name, Eingebettet))
            Assert.All({"Von: " & Umgebung.Adresse, "An: " & Empfaenger, "Betreff: Angebot"}, Sub(Kopf) Assert.Contains(Kopf, PdfText))
            ' Exactly one side holds the body. For True it is in the PDF and not in Mail.txt; for
            ' False it is the other way round.
            Assert.Equal(KompletteMail, PdfText.Contains(Umgebung.Mailtext))
            Assert.Equal(Not KompletteMail, Mail.Contains(Umgebung.Mailtext))
            Dim Demo As String = Safesender.My.Resources.template_demo_txt
            ' The PDF text is flattened because the template text may wrap across lines there.
            Assert.Contains(Demo, Flach(PdfText))
            Assert.Contains(Demo, Mail)
            ' No key mail reaches the inbox unless chkboxSendSelf is ticked.
            Assert.Empty(Umgebung.Mails("Inbox"))
        End Using
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub SicherSenden_MasterschluesselOeffnetPdfNurWennVerwendet(Verwendet As Boolean)
        ' Ini is not used again. The test depends on these two values being in the settings before
        ' Starten.
        Dim Ini As New IniSettings(GlobalDefs.AppIniSettings, GlobalDefs.AppPathLog) With {.MasterPassword = "Generalschluessel7", .MasterPasswordUsed = Verwendet}
        Using Fenster = Umgebung.Starten(), d As New Dialoge
            SendDialog(Fenster).btSenden.PerformClick()
            ' -opw tries the master key as owner password, and it must open the PDF only when the
            ' key is marked as used.
            Assert.Equal(Verwendet, Poppler("pdftotext", "-opw Generalschluessel7 " & GesendetesPdf() & " -") IsNot Nothing)
        End Using
    End Sub

    <Theory>
    <InlineData("12345", False)>
    <InlineData("123456", True)>
    Public Sub SicherSenden_SchluesselMindestensSechsZeichen(Schluessel As String, Gesendet As Boolean)
        Using Fenster = Umgebung.Starten(), d As New Dialoge
            Using Dialog = SendDialog(Fenster)
                Dialog.txtSchluessel.Text = Schluessel
                Dialog.btSenden.PerformClick()
                ' Last is used because the licence message may come before it; a rejected key
                ' leaves the dialog open with nothing sent or stored.
                Assert.Equal(Not Gesendet, d.Meldungen.Last.Contains("Das Passwort muss mindestens 6 Zeichen lang sein."))
                Assert.Equal(Gesendet, Umgebung.Mails("Outbox").Length = 1)
                Assert.Equal(Gesendet, File.Exists(GlobalDefs.AppPathConfig & Empfaenger))
                Assert.Equal(Gesendet, Dialog.IsDisposed)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SicherSenden_BietetLetztenSchluesselDesEmpfaengersWiederAn()
        Using Fenster = Umgebung.Starten(), d As New Dialoge
            Dim Erster = SendDialog(Fenster)
            Assert.True(Erster.rbKeyManuell.Checked)
            Assert.False(Erster.rbKeyLast.Enabled)
            Dim Schluessel As String = Erster.txtSchluessel.Text
            Erster.btSenden.PerformClick()
            ' The recipient's file must not hold the key as plain text, yet the second dialog
            ' recovers it.
            Assert.DoesNotContain(Schluessel, File.ReadAllText(GlobalDefs.AppPathConfig & Empfaenger))
            ' txtAn still holds the recipient, so SendDialog reuses the mail instead of writing it
            ' again.
            Using Zweiter = SendDialog(Fenster)
                Assert.True(Zweiter.rbKeyLast.Checked)
                Assert.Equal(Schluessel, Zweiter.txtSchluessel.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub SchluesselAnAbsender_LegtInfoMailInPosteingang()
        Using Fenster = Umgebung.Starten(), d As New Dialoge
            Dim Dialog = SendDialog(Fenster)
            Dialog.chkboxSendSelf.Checked = True
            Dim Schluessel As String = Dialog.txtSchluessel.Text
            Dialog.btSenden.PerformClick()
            ' Strips the quotes, the extension and the "SichereNachricht_" prefix;
            ' "SichereNachricht_X1.pdf" gives "X1".
            Dim MailId As String = Path.GetFileNameWithoutExtension(GesendetesPdf().Trim(""""c)).Substring("SichereNachricht_".Length)
            Dim Info As String = File.ReadAllText(Path.Combine(Umgebung.Mails("Inbox").Single, "Mail.txt"))
            Assert.All({"Betreff: Schlüssel zu: Angebot", "Schlüssel: " & Schluessel, "Empfänger: " & Empfaenger, "Nachrichten-ID: " & MailId},
                       Sub(Teil) Assert.Contains(Teil, Info))
            ' Not a single square bracket may remain anywhere in the info mail.
            Assert.DoesNotContain("[", Info)
        End Using
    End Sub

    ''' <summary>Behind the licence check: the box is ticked by the test, as the check never would.</summary>
    <Theory>
    <InlineData("", "Empfängernummer fehlt oder Nummer ungültig", "Keine oder ungültige Mobilnummer")>
    <InlineData("0171123", "Empfängernummer fehlt oder Nummer ungültig", "Keine oder ungültige Mobilnummer")>
    <InlineData("0171 12a4567", "Mobilnummer ungültig", "Ungültige Zeichen")>
    <InlineData("49 171 1234567", "Mobilnummer ungültig", "muß mit (0) oder (+) beginnen")>
    Public Sub Sms_PrueftMobilnummer(Nummer As String, Titel As String, Text As String)
        ' The number is checked before anything is sent, so each case shows one message, leaves
        ' the outbox empty and keeps the dialog open.
        Using Fenster = Umgebung.Starten(), d As New Dialoge
            Using Dialog = SendDialog(Fenster)
                Dialog.ChkBoxSmsSenden.Checked = True
                Dialog.txtMobilnummer.Text = Nummer
                Dialog.btSenden.PerformClick()
                Assert.StartsWith(Titel & ":", d.Meldungen.Last)
                Assert.Contains(Text, d.Meldungen.Last)
                Assert.Empty(Umgebung.Mails("Outbox"))
                Assert.False(Dialog.IsDisposed)
            End Using
        End Using
    End Sub

    <Theory>
    <InlineData("01711234")>
    <InlineData("+49 171 1234567")>
    Public Sub Sms_GueltigeNummer_SendetUndMeldetAbgelehnteKontoabfrage(Nummer As String)
        ' LizenzServer must come before Starten because its constructor writes the server address
        ' into the settings.
        Using Server As New LizenzServer, Fenster = Umgebung.Starten(), d As New Dialoge
            Dim Dialog = SendDialog(Fenster)
            Dialog.ChkBoxSmsSenden.Checked = True
            Dialog.txtMobilnummer.Text = Nummer
            Dialog.btSenden.PerformClick()
            ' The mail is still sent even though the SMS account query fails.
            Assert.Single(Umgebung.Mails("Outbox"))
            Assert.StartsWith("Abfrage des SMS-Dienst nicht möglich: Fehler bei der Abfrage des SMS-Dienst", d.Meldungen.Last)
            ' Server output arrives asynchronously, so the test waits up to 20 seconds for the
            ' reply line "-> -113".
            LizenzServer.Warten(Function() Server.Text.Contains("-> -113"))
            Assert.Contains("Funktion: " & CInt(Enums.ehttpFunctions.LicSmsSendKontoStand), Server.Text)
        End Using
    End Sub

End Class
