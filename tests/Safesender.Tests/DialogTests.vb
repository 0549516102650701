Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports Safesender

''' <summary>The SMS dialog and contact picker, the settings with master key, customer
''' account, forgotten account data, registration and licence key entry, and the licence status. Each
''' test starts the add-in from the host example with the refusing licence server stand-in; the dialogs
''' are opened from the ribbon and driven through their own links and buttons.</summary>
Public Class DialogTests
    Implements IDisposable

    Private ReadOnly Server As LizenzServer
    Private ReadOnly Fenster As Verfassen
    ''' <summary>
    ''' Every form that Bedienen hands out is kept here and disposed in Dispose, after the test has
    ''' read its controls.
    ''' </summary>
    Private ReadOnly Geoeffnet As New List(Of Form)
    ''' <summary>
    ''' Holds the first exception thrown by a step. Steps run inside a dialog's message loop,
    ''' outside the test's own call, so Bedienen rethrows this afterwards with the original stack
    ''' trace.
    ''' </summary>
    Private Fehler As ExceptionDispatchInfo

    Public Sub New()
        ' The reset runs before the server and the compose window are created. Dispose releases
        ' them in reverse order.
        Umgebung.Zuruecksetzen()
        Server = New LizenzServer
        Fenster = Umgebung.Starten()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The opened dialogs are disposed first, then the window, and last the server.
        For Each f In Geoeffnet
            f.Dispose()
        Next
        Fenster.Dispose()
        Server.Dispose()
    End Sub

#Region "Helpers"
    ''' <summary>Clicks a ribbon button and hands the modal dialogs that open, in order, to the steps. A
    ''' step runs once its dialog is shown, from that dialog's message loop, so it may open further
    ''' dialogs and message boxes; the dialog is closed after its step. Returns the answered dialogs.</summary>
    Private Function Bedienen(Knopf As String, ParamArray Schritte() As Action(Of Form)) As Dialoge
        ' Each step is wrapped by Danach before Dialoge gets it. The click blocks while the modal
        ' dialogs it opens are shown, so every step has run by the next line.
        Dim d As New Dialoge(Schritte.Select(AddressOf Danach).ToArray)
        Umgebung.Knopf(Fenster, Knopf).PerformClick()
        d.Dispose()
        Geoeffnet.AddRange(d.Formulare)
        ' The captured failure is rethrown only after the forms are recorded, so Dispose still
        ' closes them when a step failed.
        If Fehler IsNot Nothing Then Fehler.Throw()
        Return d
    End Function

    ''' <summary>The step posted to the dialog's own message loop: Dialoge's timer does not tick again while
    ''' its handler runs (Mono), so a nested dialog opened from inside it would never be answered. A failed
    ''' assertion is kept for the test to rethrow.</summary>
    Private Function Danach(Schritt As Action(Of Form)) As Action(Of Form)
        ' BeginInvoke queues the step on the form's own thread instead of running it in the
        ' caller. Afterwards the form is closed unless the step already disposed it, which ends
        ' its modal loop and lets the next dialog or the test go on.
        Return Sub(f) f.BeginInvoke(New MethodInvoker(
            Sub()
                Try
                    Schritt(f)
                Catch ex As Exception
                    ' Only the first failure is kept; any later one is dropped.
                    If Fehler Is Nothing Then Fehler = ExceptionDispatchInfo.Capture(ex)
                End Try
                If Not f.IsDisposed Then f.Close()
            End Sub))
    End Function

    ''' <summary>A click on an enabled link label, as the user makes it.</summary>
    Private Shared Sub Klicken(Verweis As LinkLabel)
        ' The Enabled check stands for the fact that a user cannot click a disabled link.
        ' OnLinkClicked is invoked with the first link, which raises LinkClicked as a real click
        ' would.
        Assert.True(Verweis.Enabled, Verweis.Name)
        Aufrufen(Verweis, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Verweis.Links(0)))
    End Sub

    ''' <summary>A click on an enabled button of a form that is not shown (PerformClick needs it shown).</summary>
    Private Shared Sub Druecken(Knopf As Button)
        ' OnClick is invoked directly because the form is not shown. Enabled is asserted first,
        ' since a user could not press a disabled button.
        Assert.True(Knopf.Enabled, Knopf.Name)
        Aufrufen(Knopf, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Types into a masked box: the text, then the key release the dialogs react to.</summary>
    Private Shared Sub Tippen(Feld As MaskedTextBox, Text As String)
        ' Setting Text alone raises no KeyUp, so OnKeyUp is invoked with an arbitrary key. This
        ' makes the handlers that react to the mask run.
        Feld.Text = Text
        Aufrufen(Feld, "OnKeyUp", New KeyEventArgs(Keys.A))
    End Sub

    Private Shared Sub Aufrufen(c As Control, Methode As String, e As EventArgs)
        ' Finds the non-public instance method by name and exact argument type. GetMethod gives
        ' Nothing when nothing matches, so a wrong name fails here with a NullReferenceException.
        c.GetType.GetMethod(Methode, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>The requests the stand-in printed, each as its fields by name, once at least Mindestens
    ''' have arrived and a later one would have too.</summary>
    Private Function Anfragen(Mindestens As Integer) As List(Of Dictionary(Of String, String))
        ' Polls until at least Mindestens requests are parsed, then waits 300 ms so that a request
        ' arriving just after is caught too. This lets a test assert exact counts such as
        ' Assert.Single.
        LizenzServer.Warten(Function() Anfragen().Count >= Mindestens)
        Threading.Thread.Sleep(300)
        Return Anfragen()
    End Function

    Private Function Anfragen() As List(Of Dictionary(Of String, String))
        ' A line containing " Anfrage " opens a new record, and each following line indented by
        ' two spaces that contains ": " adds a field. For example, "  Konto: ABCDE" gives i = 7,
        ' key Substring(2, 5) = "Konto" and value Substring(9) = "ABCDE". Field lines before the
        ' first record are ignored.
        Dim Liste As New List(Of Dictionary(Of String, String))
        For Each Zeile In Server.Text.Split(vbLf(0))
            If Zeile.Contains(" Anfrage ") Then
                Liste.Add(New Dictionary(Of String, String))
            ElseIf Liste.Any AndAlso Zeile.StartsWith("  ") AndAlso Zeile.Contains(": ") Then
                Dim i As Integer = Zeile.IndexOf(": ")
                Liste.Last()(Zeile.Substring(2, i - 2)) = Zeile.Substring(i + 2)
            End If
        Next
        Return Liste
    End Function

    Private Shared Function Funktion(f As Enums.ehttpFunctions) As String
        ' The server prints the function as its number, so the enum is compared as its integer
        ' text.
        Return CInt(f).ToString
    End Function

    ''' <summary>Settings, then "Kundenkonto eintragen": the account dialog is given to Konto; the
    ''' failing activation that follows opens the licence entry, given to Lizenz.</summary>
    Private Function KundenKonto(Konto As Action(Of KundenKontoEintragen), Optional Lizenz As Action(Of LIzenzenEintragen) = Nothing) As Dialoge
        ' The steps run in order: the first clicks the account link in the settings, the second
        ' hands the account dialog to Konto, and the third handles the licence entry. When Lizenz
        ' is Nothing, the licence entry is closed unanswered.
        Return Bedienen("Einstellungen",
                        Sub(f) Klicken(CType(f, Einstellungen).lLblKundenKonto),
                        Sub(f) Konto(CType(f, KundenKontoEintragen)),
                        Sub(f) If Lizenz IsNot Nothing Then Lizenz(CType(f, LIzenzenEintragen)))
    End Function

    ''' <summary>
    ''' This is the message the tests expect when activation fails because the server refuses the
    ''' account data.
    ''' </summary>
    Private Const Abgelehnt As String = "Aktivierung fehlgeschlagen: Die Anmeldedaten des Kundenkontos sind nicht korrekt."
#End Region

#Region "Settings"
    <Fact>
    Public Sub Einstellungen_ZeigtDemoLizenz_SpeichertUndZeigtWieder()
        ' Values are copied out inside the steps because each form is closed when its step ends;
        ' the assertions run later on the test thread.
        Dim Lizenz As String() = Nothing, Wieder As Object() = Nothing
        Bedienen("Einstellungen",
                 Sub(f)
                     Dim e = CType(f, Einstellungen)
                     Lizenz = {e.lblAktivierteLizenzValue.Text, e.lblGesamzLizenzValue.Text, e.lblaktiviertfuer.Text, e.lLblKundenKonto.Text, e.lLblLizenzInstallieren.Enabled.ToString}
                     e.chkProxyAktiv.Checked = True
                     e.ChkProxyIndividuell.Checked = True
                     e.txtProServer.Text = "proxy.example"
                     e.numericProxyport.Value = 3128
                     e.txtProUser.Text = "anna"
                     e.txtProPasswort.Text = "geheim"
                     e.ChkAskSaveSend.Checked = True
                     e.btSpeichern.PerformClick()
                 End Sub)
        ' A second session reopens the settings, so every control must show what the first session
        ' saved.
        Bedienen("Einstellungen",
                 Sub(f)
                     Dim e = CType(f, Einstellungen)
                     Wieder = {e.chkProxyAktiv.Checked, e.ChkProxyIndividuell.Checked, e.ChkProxyDefault.Checked, e.txtProServer.Text, e.numericProxyport.Value, e.txtProUser.Text, e.txtProPasswort.Text, e.ChkAskSaveSend.Checked}
                 End Sub)
        Assert.Equal({"0", "0", "Demo-Version", "Kundenkonto eintragen", "False"}, Lizenz)
        ' numericProxyport.Value is a Decimal, hence 3128D. The proxy file must name the server
        ' but must not hold the password in plain text.
        Assert.Equal(New Object() {True, True, False, "proxy.example", 3128D, "anna", "geheim", True}, Wieder)
        Assert.Contains("ProxyServer=proxy.example", File.ReadAllText(GlobalDefs.AppHttpProxyDatei))
        Assert.DoesNotContain("geheim", File.ReadAllText(GlobalDefs.AppHttpProxyDatei))
        Assert.True(New IniSettings(GlobalDefs.AppIniSettings, GlobalDefs.AppPathLog).AskSaveSend)
    End Sub

    <Fact>
    Public Sub Einstellungen_LeererMasterKeyMitVerwenden_WirdAbgelehntNichtsGespeichert()
        Dim Offen As Boolean
        Dim d = Bedienen("Einstellungen",
                         Sub(f)
                             Dim e = CType(f, Einstellungen)
                             e.chkMaterSchuesselUse.Checked = True
                             e.ChkAskSaveSend.Checked = True
                             e.chkProxyAktiv.Checked = True
                             e.btSpeichern.PerformClick()
                             ' This is read right after the click. The dialog must still be
                             ' visible with no DialogResult, meaning the save was refused and the
                             ' form stays open.
                             Offen = e.Visible AndAlso e.DialogResult = DialogResult.None
                         End Sub)
        Assert.EndsWith(": Bitte Masterkennwort angeben.", d.Meldungen.Single)
        Assert.True(Offen)
        Dim Ini As New IniSettings(GlobalDefs.AppIniSettings, GlobalDefs.AppPathLog)
        ' Nothing from the refused save may reach disk: neither the master key flag, nor
        ' AskSaveSend, nor a proxy file.
        Assert.False(Ini.MasterPasswordUsed Or Ini.AskSaveSend)
        Assert.False(File.Exists(GlobalDefs.AppHttpProxyDatei))
    End Sub

    <Fact>
    Public Sub Einstellungen_UpdatePruefen_OhneUpdateServer_KeineNeuereVersion()
        ' With no update server reachable, the user must be told there is no newer version, and
        ' the manifest address must appear in the log.
        Dim d = Bedienen("Einstellungen", Sub(f)
                                                      Dim e = CType(f, Einstellungen)
                                                      e.TabControl.SelectedTab = e.TabPageUeber
                                                      e.btUpdatepruefen.PerformClick()
                                                  End Sub)
        Assert.Equal("Updateprüfung: keine neuere Version vorhanden", d.Meldungen.Single)
        Assert.Contains("Updateprüfung nicht möglich: https://updates.vendor.example/Safesender/1.5/Safesender.xml", Umgebung.LogText())
    End Sub
#End Region

#Region "Master key"
    ''' <summary>Empty and unequal entries keep the dialog open and store nothing; equal ones are stored
    ''' and shown, and then "verwenden" with that key is saved.</summary>
    <Fact>
    Public Sub MasterKeyAendern_NurGleicheEingabenWerdenGespeichertUndAngezeigt()
        ' Ini is created before the dialogs open, so the loop can read MasterPassword after each
        ' refused save and show that it is still empty.
        Dim Ini As New IniSettings(GlobalDefs.AppIniSettings, GlobalDefs.AppPathLog)
        Dim Hinweise As New List(Of String), Angezeigt As String = Nothing, Ergebnis As DialogResult
        Bedienen("Einstellungen",
                 Sub(f)
                     Dim e = CType(f, Einstellungen)
                     e.TabControl.SelectedTab = e.TabMasterKey
                     e.btMasterKeyAendern.PerformClick()
                     ' This runs only after the master key dialog has closed, because that
                     ' dialog's step runs inside the modal call of btMasterKeyAendern.
                     Angezeigt = e.txtMasterPassword.Text
                     e.chkMaterSchuesselUse.Checked = True
                     e.btSpeichern.PerformClick()
                 End Sub,
                 Sub(f)
                     Dim m = CType(f, MasterKeyAendern)
                     ' Two pairs are refused: an empty one and an unequal one. Each record joins
                     ' the hint, DialogResult and stored key with "|", so "None" and an empty key
                     ' show that nothing was accepted.
                     For Each Paar In {New String() {"", ""}, New String() {"Alpha123", "Alpha124"}}
                         m.txtKeyNeu.Text = Paar(0)
                         m.txtKeyWiederholung.Text = Paar(1)
                         m.btSpeichern.PerformClick()
                         Hinweise.Add(m.lblHinweis.Text & "|" & m.DialogResult.ToString & "|" & Ini.MasterPassword)
                     Next
                     ' Only the repeat field changes. txtKeyNeu still holds "Alpha123" from the
                     ' last pair, so both entries now match.
                     m.txtKeyWiederholung.Text = "Alpha123"
                     m.btSpeichern.PerformClick()
                     Ergebnis = m.DialogResult
                 End Sub)
        Assert.Equal({"Bitte neuen MasterKey angeben.|None|", "Die Eingaben stimmen nicht überein. Bitte MasterKey wiederholen.|None|"}, Hinweise)
        Assert.Equal(DialogResult.OK, Ergebnis)
        Assert.Equal("Alpha123", Angezeigt)
        Assert.Equal("Alpha123", Ini.MasterPassword)
        Assert.True(Ini.MasterPasswordUsed)
    End Sub
#End Region

#Region "Customer account"
    <Fact>
    Public Sub KundenKonto_AbgelehnterCode_SchreibtNichts_AktivierungScheitert_Lizenzeingabe()
        Dim Hinweis As String = Nothing
        ' The server refuses the typed code. The dialog shows the hint, no account file is
        ' written, and the activation that follows fails and opens the licence entry as the last
        ' form.
        Dim d = KundenKonto(Sub(k)
                                Tippen(k.MaskedTextBox1, "ABCDE-12345-FGHIJ")
                                k.btSpeichern.PerformClick()
                                Hinweis = k.lblHinweis.Text
                            End Sub)
        Assert.Equal("Das angegebene Konto existiert nicht. Bitte Eingabe prüfen!", Hinweis)
        Assert.False(File.Exists(GlobalDefs.LizenzdateiAccount))
        Assert.Equal(Abgelehnt, d.Meldungen.Single)
        Assert.IsType(Of LIzenzenEintragen)(d.Formulare.Last)
        ' Two requests are expected: the account check with the typed code, then the user
        ' activation.
        Dim a = Anfragen(2)
        Assert.Equal({Funktion(ehttpFunctions.LicAccountExists), "ABCDE-12345-FGHIJ"}, {a(0)("Funktion"), a(0)("Konto")})
        Assert.Equal(Funktion(ehttpFunctions.LicUserActivation), a(1)("Funktion"))
    End Sub
#End Region

#Region "Account data forgotten"
    <Fact>
    Public Sub KontoVergessen_UngueltigeAdresseOhneAnfrage_GueltigeWirdAbgelehnt()
        Dim Hinweise As New List(Of String)
        Bedienen("Einstellungen",
                 Sub(f) Klicken(CType(f, Einstellungen).lLblKundenKonto),
                 Sub(f) Klicken(CType(f, KundenKontoEintragen).LinkLabel2),
                 Sub(f)
                     Dim v = CType(f, KundenKontoVergessen)
                     ' The first address has no "@" and is rejected locally. Only the second
                     ' reaches the server, which answers -113, so exactly one mail-exists request
                     ' is expected.
                     For Each Eingabe In {"kunde.example.org", "kunde@example.org"}
                         v.txtEMail.Text = Eingabe
                         v.btAnfordern.PerformClick()
                         Hinweise.Add(v.lblHinweis.Text)
                     Next
                 End Sub)
        Assert.Equal({"Bitte eine gültige E-Mail-Adresse eingeben.", "Der Lizenzserver hat die Anfrage abgelehnt (-113)."}, Hinweise)
        Dim a = Anfragen(2)
        Assert.Equal({Funktion(ehttpFunctions.LicAccountEMailExist), "kunde@example.org"}, {a(0)("Funktion"), a(0)("Konto")})
        Assert.Single(a, Function(x) x("Funktion") = Funktion(ehttpFunctions.LicAccountEMailExist))
    End Sub
#End Region

#Region "Registration"
    ''' <summary>Each row changes valid data (last name and street at their shortest) and names the
    ''' message expected; "Ort fehlt" in the Schweiz row shows that a four-digit postcode passed there.</summary>
    <Fact>
    Public Sub Registrierung_JedeFeldregelMeldet_GueltigeDatenGehenAnDenServer()
        ' Each case overwrites the valid data with its own fields. The message titles must match
        ' the case names in this order.
        Dim Faelle = {
            ({"txtFirma="}, "Firma fehlt"),
            ({"txtVorname="}, "Vorname fehlt"),
            ({"txtNachname=Ng"}, "Nachname fehlt"),
            ({"txtStrasse=Weg1"}, "Straßenangabe fehlt"),
            ({"txtPlz=8033"}, "PLZ fehlt"),
            ({"cmbLand=Schweiz", "txtPlz=8000", "txtOrt="}, "Ort fehlt"),
            ({"txtOrt="}, "Ort fehlt"),
            ({"txtEMail=", "txtEMail2="}, "E-Mailadresse fehlt"),
            ({"txtEMail=max.example.org", "txtEMail2=max.example.org"}, "E-Mail ungültig"),
            ({"txtEMail2=max@example.com"}, "Kontrolleingabe fehlerhaft")}
        ' This baseline passes every field rule. Each case starts from it, so only the fields
        ' named in the case differ.
        Dim Gueltig = {"cmbLand=Deutschland", "txtFirma=Muster GmbH", "txtVorname=Max", "txtNachname=Lee", "txtStrasse=Weg 1",
                       "txtPlz=80331", "txtOrt=Muenchen", "txtEMail=max@example.org", "txtEMail2=max@example.org"}
        Dim Eintragen = Sub(r As Registrierung, Werte As String())
                            For Each w In Werte
                                ' Each control is reached through its non-public instance property
                                ' by name, and each "name=value" entry is split at "=".
                                CType(r.GetType.GetProperty(w.Split("="c)(0), BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(r), Control).Text = w.Split("="c)(1)
                            Next
                        End Sub
        Dim d = Bedienen("Einstellungen",
                         Sub(f) Klicken(CType(f, Einstellungen).lLblKundenKonto),
                         Sub(f) Klicken(CType(f, KundenKontoEintragen).LinkLabel1),
                         Sub(f)
                             Dim r = CType(f, Registrierung)
                             For Each Fall In Faelle
                                 Eintragen(r, Gueltig)
                                 Eintragen(r, Fall.Item1)
                                 r.btRegistrieren.PerformClick()
                             Next
                             Eintragen(r, Gueltig)
                             r.btRegistrieren.PerformClick()
                         End Sub)
        ' After the ten refused cases, the valid data yields two more messages: the server
        ' refusing the registration, then the failed activation.
        Dim Titel = d.Meldungen.Select(Function(m) m.Split(":"c)(0)).ToList
        Assert.Equal(Faelle.Select(Function(f) f.Item2).Concat({"Registrierung nicht möglich", "Aktivierung fehlgeschlagen"}), Titel)
        Assert.StartsWith("Registrierung nicht möglich: Fehler bei der Registrierung!", d.Meldungen(Faelle.Length))
        Dim a = Anfragen(2)
        Assert.Equal(Funktion(ehttpFunctions.LicAccountRegistration), a(0)("Funktion"))
        ' The server prints the registration fields as "Feld 8" to "Feld 14" (Range(8, 7)), in
        ' form order.
        Assert.Equal({"Muster GmbH", "Max", "Lee", "Weg 1", "80331", "Muenchen", "max@example.org"},
                     Enumerable.Range(8, 7).Select(Function(i) a(0)("Feld " & i)))
        Assert.Single(a, Function(x) x("Funktion") = Funktion(ehttpFunctions.LicAccountRegistration))
    End Sub
#End Region

#Region "Licence key entry"
    <Fact>
    Public Sub LizenzEintragen_MaskeGibtSpeichernFrei_AbgelehnterSchluesselSchliesstDialog()
        ' The key has 35 characters. Its first 34 leave the mask incomplete, so Save must stay
        ' disabled until the last character is typed.
        Const Schluessel As String = "ABCDE-12345-FGHIJ-67890-KLMNO-P1Q2R"
        Dim Frei As New List(Of Boolean), Geschlossen As Boolean
        ' The account step does nothing, so the account dialog is closed unsaved. The licence
        ' entry then opens from the failing activation.
        Dim d = KundenKonto(Sub(k) Exit Sub,
                            Sub(l)
                                AddHandler l.FormClosing, Sub() Geschlossen = True
                                Tippen(l.MaskedTextBox1, Schluessel.Substring(0, 34))
                                Frei.Add(l.btSpeichern.Enabled)
                                Tippen(l.MaskedTextBox1, Schluessel)
                                Frei.Add(l.btSpeichern.Enabled)
                                l.btSpeichern.PerformClick()
                            End Sub)
        Assert.Equal({False, True}, Frei)
        Assert.True(Geschlossen)
        Assert.Equal(Abgelehnt, d.Meldungen.Single)
        ' Request 0 is the activation. Skip(1) leaves the key check and the product registration,
        ' and both must carry the full key.
        Dim a = Anfragen(3).Skip(1).ToList
        Assert.Equal({Funktion(ehttpFunctions.LicGetProductLizenzExists), Funktion(ehttpFunctions.LicGetProductRegistration)}, a.Select(Function(x) x("Funktion")))
        Assert.All(a, Sub(x) Assert.Equal(Schluessel, x("Lizenz")))
    End Sub
#End Region

#Region "Licence status"
    ''' <summary>Also the SMS dialog's gate: "SMS-senden" in the demo stops at the check and asks the server nothing.</summary>
    <Fact>
    Public Sub SmsSenden_OhneLizenz_DemoAbgelaufenMitShopseite_KeineKontoabfrage()
        Const Shop As String = "http://product.example/bezugsquellen"
        File.Delete(Umgebung.BrowserProtokoll)
        Umgebung.BrowserAdresseErwarten(Shop)
        ' No steps are given, so no dialog is answered. Only the expired-demo message box and the
        ' shop page in the browser are expected, and the server must receive no request.
        Dim d = Bedienen("SMS-senden")
        Assert.Equal(LizenzTyp.DemoAbgelaufen, New Lizenzpruefung().LizenzStatusMeldung)
        Assert.StartsWith("Demo-Lizenz abgelaufen.: DemoLizenz Safesender.de abgelaufen.", d.Meldungen.Single)
        LizenzServer.Warten(Function() Umgebung.BrowserAdressen.Any)
        Assert.Equal({Shop}, Umgebung.BrowserAdressen)
        Assert.Empty(Anfragen())
    End Sub

    <Theory>
    <InlineData("fremd", Nothing)>
    <InlineData(Nothing, "ANDERER-PC")>
    Public Sub Aktivierungsdatei_FremderBenutzerOderRechner_WirdBeiseitegelegt(Benutzer As String, Rechner As String)
        Dim Usr As New IniLicUsr(GlobalDefs.LizenzdateiAktivierung, GlobalDefs.AppPathLog) With {
            .KontoName = "ABCDE-12345-FGHIJ", .Username = If(Benutzer, Environment.UserName), .Computername = If(Rechner, Environment.MachineName)}
        ' Vorher is set one second early because the yyyyMMddHHmmss stamp drops fractions of a
        ' second and could otherwise fall before it.
        Dim Vorher As Date = Date.Now.AddSeconds(-1)
        Assert.False(New Lizenzpruefung().IstAktivierungVorhanden())
        Assert.False(File.Exists(GlobalDefs.LizenzdateiAktivierung))
        ' The rejected activation file must have been moved aside with its extension replaced by
        ' the move time.
        Dim Beiseite = Directory.GetFiles(Path.GetDirectoryName(GlobalDefs.LizenzdateiAktivierung), "UserLic.*").Single
        Dim Zeit As Date = Date.ParseExact(Path.GetExtension(Beiseite).Substring(1), "yyyyMMddHHmmss", Nothing)
        Assert.InRange(Zeit, Vorher, Date.Now)
        Assert.Contains("Aktivierungsdatei enthält falsche Daten. Lizenzverstoß!", Umgebung.LogText())
    End Sub
#End Region

#Region "SMS dialog and contact picker, behind the licence check"
    Private Shared Function SmsDialog() As SmsSendForm
        ' The form is built directly rather than through the ribbon, so no licence check runs and
        ' the form is never shown.
        Return New SmsSendForm(AddinModule.CurrentInstance.ImageListeIcon)
    End Function

    ''' <summary>Length of the message, then the counter's text, red or not, and the send button.</summary>
    <Fact>
    Public Sub Sms_ZaehltZeichenUndSms_SendenNurMitText()
        ' Up to 160 characters the count stands alone, and it turns red at 160. Beyond that the
        ' SMS count follows: 161→2, 400→3, 500→4, 700→5, 850→6, 2000→7. An empty text disables
        ' sending.
        Dim Erwartet = {(0, "Zeichen verwendet: 0", False, False),
                        (159, "Zeichen verwendet: 159", False, True),
                        (160, "Zeichen verwendet: 160", True, True),
                        (161, "Anzahl Zeichen: 161  Anzahl SMS: 2", True, True),
                        (400, "Anzahl Zeichen: 400  Anzahl SMS: 3", True, True),
                        (500, "Anzahl Zeichen: 500  Anzahl SMS: 4", True, True),
                        (700, "Anzahl Zeichen: 700  Anzahl SMS: 5", True, True),
                        (850, "Anzahl Zeichen: 850  Anzahl SMS: 6", True, True),
                        (2000, "Anzahl Zeichen: 2000  Anzahl SMS: 7", True, True)}
        Using s = SmsDialog()
            For Each Fall In Erwartet
                ' Setting "x" first makes the next assignment a real change for every row, the
                ' empty one included, so the counter handler runs each time.
                s.txtSMSNachricht.Text = "x"
                s.txtSMSNachricht.Text = New String("ä"c, Fall.Item1)
                Assert.Equal((Fall.Item1, Fall.Item2, Fall.Item3, Fall.Item4),
                             (Fall.Item1, s.lblEinzelAnzahlZeichen.Text, s.lblEinzelAnzahlZeichen.ForeColor = Drawing.Color.Red, s.btSmsSenden.Enabled))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Sms_Senden_AbgelehnteKontoabfrageGemeldet_KeineSms()
        ' With no steps, Dialoge only records message boxes. The refused balance query must be
        ' reported to the user.
        Using s = SmsDialog(), d As New Dialoge
            s.txtMobilnummer.Text = "01711234567"
            s.txtSMSNachricht.Text = "Hallo Bob"
            Druecken(s.btSmsSenden)
            Assert.Equal("Abfrage des SMS-Dienst nicht möglich: Fehler bei der Abfrage des SMS-Dienst. Internetverbindung vorhanden?", d.Meldungen.Single)
        End Using
        ' The requests are read after the form is disposed, and the balance query must be the only
        ' one.
        Assert.Equal(Funktion(ehttpFunctions.LicSmsSendKontoStand), Anfragen(1).Single()("Funktion"))
    End Sub

    <Fact>
    Public Sub KontaktSms_NurMitMobilnummer_SortiertJeSpalte_UebernimmtNummerUndName()
        ' Otto has no mobile number and must not be listed, so three contacts remain in file
        ' order.
        Directory.CreateDirectory(Host.Datenordner)
        File.WriteAllLines(Path.Combine(Host.Datenordner, "Kontakte.txt"),
                           {"Zoe;Adler;0171111111", "Anna;Zander;0172222222", "Otto;Ohne;", "Max;Mitte;0173333333"})
        Dim Reihen As New List(Of String)
        ' Danach wraps the step so it runs in the picker's own message loop. Its captured failure
        ' is rethrown once Druecken returns.
        Using s = SmsDialog(), d As New Dialoge(Danach(
                Sub(f)
                    Dim k = CType(f, KontaktSms)
                    Dim Lesen = Sub() Reihen.Add(String.Join(",", k.lvKontakte.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text)))
                    Lesen()
                    ' Column 0 is clicked twice, giving first names ascending and then descending.
                    ' The third column then sorts Zoe, Anna, Max, the order of the numbers 0171…,
                    ' 0172…, 0173….
                    For Each Spalte In {0, 0, 2}
                        Aufrufen(k.lvKontakte, "OnColumnClick", New ColumnClickEventArgs(Spalte))
                        Lesen()
                    Next
                    k.lvKontakte.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "Max").Selected = True
                    k.btUebernehmen.PerformClick()
                End Sub))
            Druecken(s.btAdresswahl)
            If Fehler IsNot Nothing Then Fehler.Throw()
            Assert.Equal({"Zoe Adler,Max Mitte,Anna Zander", "Anna Zander,Max Mitte,Zoe Adler", "Zoe Adler,Max Mitte,Anna Zander",
                          "Zoe Adler,Anna Zander,Max Mitte"}, Reihen)
            ' Taking Max fills the number field with his number and the recipient label with first
            ' and last name.
            Assert.Equal(("0173333333", "Max Mitte"), (s.txtMobilnummer.Text, s.lblSmsEmpfaenger.Text))
        End Using
    End Sub
#End Region

End Class
