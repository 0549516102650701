Imports System.Net
Imports System.Text
Imports System.Threading
Imports Safesender
Imports ZalbefenAutoUpdater.ZalbefenAutoUpdate

''' <summary>The core pieces through the program's own classes: INI files, Crypt, the licence files,
''' the read rules of the Ini classes, the public helpers (IniLicLiefer, IniVersion, GlobalDefs), the
''' update check (UpdateManager) and the licence-server client (HttpUebertragung/HttpWorker).</summary>
Public Class KernTests

    Public Sub New()
        ' Logging is pointed at the app log folder after the reset, because several tests search
        ' the log text.
        Umgebung.Zuruecksetzen()
        tools.log.LogPfadFestlegen(GlobalDefs.AppPathLog)
    End Sub

    ' ---- tools.tool: INI files and Crypt ----

    <Fact>
    Public Sub Ini_SchreibenUndLesen_JeSektion_StandardWennFehlt()
        Dim Datei As String = GlobalDefs.AppPathData & "test.ini"
        ' INI_Write returns an empty string on success. Rewriting key A in section A leaves
        ' section B untouched.
        Assert.Equal("", tools.tool.INI_Write("A", "Wert", "1", Datei))
        Assert.Equal("", tools.tool.INI_Write("B", "Wert", "2", Datei))
        Assert.Equal("", tools.tool.INI_Write("A", "Wert", "neu", Datei))
        Assert.Equal("neu", tools.tool.INI_Read("A", "Wert", "x", Datei))
        Assert.Equal("2", tools.tool.INI_Read("B", "Wert", "x", Datei))
        Assert.Equal("x", tools.tool.INI_Read("A", "Fehlt", "x", Datei))
        ' A missing key or a missing file both give the default.
        Assert.Equal("x", tools.tool.INI_Read("A", "Wert", "x", GlobalDefs.AppPathData & "gibtsnicht.ini"))
        ' A path whose folders do not exist makes the write fail, so a non-empty error text comes
        ' back.
        Assert.NotEqual("", tools.tool.INI_Write("A", "Wert", "1", GlobalDefs.AppPathData & "fehlt/ordner/test.ini"))
    End Sub

    <Fact>
    Public Sub Crypt_UmkehrbarUndUrlTauglich()
        ' The inputs cover one character, the separators "|", "=", "&", "?", "/" and "+", a space,
        ' umlauts, the euro sign and 1000 characters. The cipher text must stay within the
        ' URL-safe alphabet so it can go into a query string unescaped.
        For Each Klartext In {"a", "15|1|KONTO1||Müller|pa ss=wort&?/+|PC-ÄÖÜß €", New String("x"c, 1000)}
            Dim Geheim As String = tools.tool.Crypt(Klartext)
            Assert.Matches("^[A-Za-z0-9_-]+$", Geheim)
            Assert.Equal(Klartext, tools.tool.DeCrypt(Geheim))
        Next
        ' An empty cipher text decodes to an empty string.
        Assert.Equal("", tools.tool.DeCrypt(""))
    End Sub

    ' ---- licence files and the recipient file ----

    ' Files in the SafeSender folder: the program's own licence paths fail under Mono (Lizenzdateien_AmProgrammOrt).
    Private Shared ReadOnly AccDatei As String = GlobalDefs.AppPathConfig & "license.lic"
    ''' <summary>
    ''' Both licence files live in the config folder, so each test starts without them after the
    ''' reset.
    ''' </summary>
    Private Shared ReadOnly UsrDatei As String = GlobalDefs.AppPathConfig & "UserLic.Lic"

    <Fact>
    Public Sub Lizenzdateien_VerschluesseltAufPlatte_LesenZurueck()
        ' Setting the properties writes the files. Neither the values nor the key names may appear
        ' in plain text, and fresh instances must read them back, with unset fields empty.
        Dim Acc As New IniLicAcc(AccDatei, GlobalDefs.AppPathLog) With {.KontoName = "KONTO-4711", .Passwort = "geheim99"}
        Dim Usr As New IniLicUsr(UsrDatei, GlobalDefs.AppPathLog) With {.Username = "benutzer1", .Computername = "RECHNER7"}
        For Each Datei In {AccDatei, UsrDatei}
            Dim Inhalt As String = File.ReadAllText(Datei)
            For Each Klar In {"KONTO-4711", "geheim99", "benutzer1", "RECHNER7", "KontoName", "Username"}
                Assert.DoesNotContain(Klar, Inhalt)
            Next
        Next
        Acc = New IniLicAcc(AccDatei, GlobalDefs.AppPathLog)
        Usr = New IniLicUsr(UsrDatei, GlobalDefs.AppPathLog)
        Assert.Equal({"KONTO-4711", "geheim99", ""}, {Acc.KontoName, Acc.Passwort, Acc.Firma})
        Assert.Equal({"benutzer1", "RECHNER7", ""}, {Usr.Username, Usr.Computername, Usr.KontoName})
    End Sub

    <Fact>
    Public Sub Lizenzdateien_ZeileOhneGleich_LiestLeerUndLoggt()
        ' The file is encrypted by hand with a line that has no "=". Reading must give an empty
        ' value and log the offending line.
        File.WriteAllText(AccDatei, tools.tool.Crypt("[Account]" & vbCrLf & "KontoName" & vbCrLf))
        File.WriteAllText(UsrDatei, tools.tool.Crypt("[Lizenz]" & vbCrLf & "Username" & vbCrLf))
        Assert.Equal("", New IniLicAcc(AccDatei, GlobalDefs.AppPathLog).KontoName)
        Assert.Equal("", New IniLicUsr(UsrDatei, GlobalDefs.AppPathLog).Username)
        Assert.Contains("Fehler AccLic LicStreamAuslesen bei Zeile: KontoName", Umgebung.LogText())
        Assert.Contains("Fehler UsrLic LicStreamAuslesen bei Zeile: Username", Umgebung.LogText())
    End Sub

    <Fact>
    Public Sub Lizenzdateien_AmProgrammOrt_WerdenGefunden()
        Dim Acc As New IniLicAcc(GlobalDefs.LizenzdateiAccount, GlobalDefs.AppPathLog) With {.KontoName = "KONTO-4711", .Passwort = "geheim99"}
        Dim Usr As New IniLicUsr(GlobalDefs.LizenzdateiAktivierung, GlobalDefs.AppPathLog) With {.Username = "benutzer1", .Computername = "RECHNER7"}
        ' These are the program's real licence paths. After writing, both files must exist there
        ' and read back.
        Assert.True(Acc.ExisitiertLizenzDatei And Usr.ExisitiertLizenzDatei)
        Assert.Equal({"KONTO-4711", "benutzer1"}, {Acc.KontoName, Usr.Username})
    End Sub

    <Fact>
    Public Sub Empfaengerdatei_SchluesselVerschluesselt_FehlendLeer()
        Dim Datei As String = GlobalDefs.AppPathConfig & "bob@example.org.ini"
        ' Before any write the password is empty. The stored value contains "=" and "|" to show
        ' that both survive encryption and reading.
        Assert.Equal("", New IniEmpfaenger(Datei, GlobalDefs.AppPathLog).Password)
        Dim Empfaenger As New IniEmpfaenger(Datei, GlobalDefs.AppPathLog) With {.Password = "Schl=ssel|1"}
        Assert.DoesNotContain("Schl=ssel|1", File.ReadAllText(Datei))
        Assert.Equal("Schl=ssel|1", New IniEmpfaenger(Datei, GlobalDefs.AppPathLog).Password)
    End Sub

    ' ---- read rules of the Ini classes ----

    <Theory>
    <InlineData("1", True)>
    <InlineData("TRUE", True)>
    <InlineData("0", False)>
    <InlineData("ja", False)>
    <InlineData("", False)>
    Public Sub Wahrheitswerte_NurTrueOderEinsSindWahr(Wert As String, Erwartet As Boolean)
        ' The same raw value is written for both classes, and only "1" and "TRUE" may read as
        ' true.
        tools.tool.INI_Write("Proxy", "ProxyAktiviert", Wert, GlobalDefs.AppHttpProxyDatei)
        tools.tool.INI_Write("Config", "AskSaveSend", Wert, GlobalDefs.AppIniSettings)
        Assert.Equal(Erwartet, New IniProxy(GlobalDefs.AppPathLog).ProxyAktiviert)
        Assert.Equal(Erwartet, New IniSettings(GlobalDefs.AppIniSettings, GlobalDefs.AppPathLog).AskSaveSend)
    End Sub

    <Theory>
    <InlineData("8080", 8080)>
    <InlineData("abc", 0)>
    <InlineData("", 0)>
    Public Sub ProxyPort_NichtNumerischIstNull(Wert As String, Erwartet As Integer)
        tools.tool.INI_Write("Proxy", "ProxyPort", Wert, GlobalDefs.AppHttpProxyDatei)
        ' A non-numeric or empty port reads as 0.
        Assert.Equal(Erwartet, New IniProxy(GlobalDefs.AppPathLog).ProxyPort)
    End Sub

    ' ---- public helpers ----

    <Fact>
    Public Sub LieferdateiUndVersionIni_LesenZurueck()
        Dim Datei As String = GlobalDefs.AppPathData & "Lieferung.lic"
        Dim Erstellt As New Date(2024, 3, 5, 14, 30, 15)
        Dim Liefer As New IniLicLiefer(Datei, GlobalDefs.AppPathLog)
        Liefer.KontoName = "K-1"
        Liefer.ErstelltAm = Erstellt
        Liefer.Registriert = True
        Liefer.Lizenz1 = "L-1"
        Liefer.Lizenz9 = "L-9"
        ' A new instance must read back every property set above, and the Lizenz2 slot, never set,
        ' must be empty.
        Liefer = New IniLicLiefer(Datei, GlobalDefs.AppPathLog)
        Assert.Equal({"K-1", "L-1", "L-9", ""}, {Liefer.KontoName, Liefer.Lizenz1, Liefer.Lizenz9, Liefer.Lizenz2})
        Assert.Equal(Erstellt, Liefer.ErstelltAm)
        Assert.True(Liefer.Registriert)

        Dim Alt As String = Environment.GetEnvironmentVariable("ProgramFiles(x86)")
        ' IniVersion's file is expected under ProgramFiles(x86)\Safesender. The variable is
        ' pointed at a temporary folder, then restored in Finally and the folder deleted.
        Dim Programme As String = Path.Combine(Path.GetTempPath, "pf-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Path.Combine(Programme, "Safesender"))
        Try
            Environment.SetEnvironmentVariable("ProgramFiles(x86)", Programme)
            Dim Ver As New IniVersion(GlobalDefs.AppPathLog)
            Assert.Equal("", Ver.Version)
            Ver.Version = "1.6.0.0"
            Ver.ErstelltAm = "05.03.2024"
            Ver = New IniVersion(GlobalDefs.AppPathLog)
            Assert.Equal({"1.6.0.0", "05.03.2024"}, {Ver.Version, Ver.ErstelltAm})
            Assert.True(File.Exists(Path.Combine(Programme, "Safesender", "Version.ini")))
        Finally
            Environment.SetEnvironmentVariable("ProgramFiles(x86)", Alt)
            Directory.Delete(Programme, True)
        End Try
    End Sub

    <Fact>
    Public Sub FunktionsStringsInFesterFeldfolge()
        ' The fields are joined with "|" in a fixed order: function number, product, account,
        ' licence, user, password and computer, then the extra fields of the call. The
        ' registration string leaves out the SMS account pair, so the note follows the e-mail
        ' directly.
        Assert.Equal("15|1|A1|L1|user|pw|PC",
                     GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicSmsSendKontoStand, Produkte.Safesender, "A1", "L1", "user", "pw", "PC"))
        Assert.Equal("16|1|A1||user|pw|PC|a@b.de|Text|0170|0171",
                     GlobalDefs.GetFunctionSmsSendCrypted(ehttpFunctions.LicSmsSend, Produkte.Safesender, "A1", "", "user", "pw", "PC", "a@b.de", "Text", "0170", "0171"))
        Assert.Equal("5|1|A1||user|pw|PC|Firma|Vor|Nach|Str 1|12345|Ort|a@b.de|Notiz",
                     GlobalDefs.GetFunctionAdrCreateCrypted(ehttpFunctions.LicAccountRegistration, Produkte.Safesender, "A1", "", "user", "pw", "PC",
                                                            "Firma", "Vor", "Nach", "Str 1", "12345", "Ort", "a@b.de", "smsKonto", "smsPw", "Notiz"))
    End Sub

    <Fact>
    Public Sub VorlagenVariablen_GrossKleinschreibungZaehlt()
        Dim Datum As New Date(2024, 3, 5, 9, 8, 7)
        ' Placeholders are replaced only in the exact case given. [Date], [Mailid] and [Receiver]
        ' are filled while [date] and [Key] stay, and the SMS variant fills [Key] but leaves
        ' [key]. Dates use Date.ToString.
        Assert.Equal("Am " & Datum.ToString & " Mail M-1 an bob (M-1) [date] [Key]",
                     GlobalDefs.ReplaceTemplateVariablen("Am [Date] Mail [Mailid] an [Receiver] ([Mailid]) [date] [Key]", Datum, "M-1", "ich", "bob"))
        Assert.Equal("Schlüssel K3y! für bob, Mail M-1 vom " & Datum.ToString & " [key]",
                     GlobalDefs.ReplaceTemplateVariablenSMS("Schlüssel [Key] für [Receiver], Mail [Mailid] vom [Date] [key]", "K3y!", Datum, "M-1", "ich", "bob"))
    End Sub

    ' ---- update check ----

    <Fact>
    Public Sub NeuereVersion_WirdGefundenGeladenUndGestartet()
        ' The "installer" is a script that leaves a mark, so that its start can be seen.
        Dim Marke As String = Path.Combine(Path.GetTempPath, Guid.NewGuid.ToString("N"))
        ' The "installer" is a shell script saved under an .exe name. chmod makes it runnable, and
        ' the mark file proves that it was started.
        Dim Inhalt As Byte() = Encoding.ASCII.GetBytes("#!/bin/sh" & vbLf & "touch " & Marke & vbLf)
        Dim Name As String = "Setup-" & Guid.NewGuid.ToString("N") & ".exe"
        ' Only the installer's path gets content; other paths get 404, while .xml requests get the
        ' manifest.
        Using Server As New Webserver(Function(Anfrage) If(Anfrage.EndsWith(Name), Inhalt, Nothing))
            Server.Manifest("1.6.0.0", "http://127.0.0.1:" & Server.Port & "/dl/" & Name)
            ' Version 1.5 against the manifest's 1.6 must count as an update.
            Dim Manager As New UpdateManager(New Version(1, 5, 0, 0), Server.Adresse & "Safesender.xml")
            Assert.True(Manager.UpdateExists)
            Assert.Equal(New Version(1, 6, 0, 0), Manager.UpdateVersion)
            Dim Datei As String = Manager.DownloadUpdate(False)
            Try
                Assert.Equal(Name, Path.GetFileName(Datei))
                Assert.Equal(Inhalt, File.ReadAllBytes(Datei))
                Process.Start("chmod", "+x " & Datei).WaitForExit()
                ' The mark is checked right after this call returns.
                Manager.InstallUpdateAndClose(Datei, True, UpdateManager.InstallMode.Normal)
                Assert.True(File.Exists(Marke))
            Finally
                File.Delete(Datei)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub GleicheVersion_IstKeinUpdate()
        Using Server As New Webserver(Function(Anfrage) Nothing)
            Server.Manifest("1.6.0.0", "http://127.0.0.1:" & Server.Port & "/Setup.exe")
            ' Equal versions are no update.
            Assert.False(New UpdateManager(New Version(1, 6, 0, 0), Server.Adresse & "Safesender.xml").UpdateExists)
        End Using
    End Sub

    <Fact>
    Public Sub ManifestNichtErreichbar_FalseUndLog()
        ' Nothing listens on this free port, so the check must return False and log the manifest
        ' address.
        Dim Url As String = "http://127.0.0.1:" & Umgebung.FreierPort & "/Safesender.xml"
        Assert.False(New UpdateManager(New Version(1, 5, 0, 0), Url).UpdateExists)
        Assert.Contains("Updateprüfung nicht möglich: " & Url, Umgebung.LogText())
    End Sub

    ' ---- licence-server client ----

    <Fact>
    Public Sub Lizenzserver_ErhaeltVerschluesselteFelder()
        Using Server As New LizenzServer
            ' The client must return -113 for the server's refusal. The server's printed fields
            ' then show the decrypted request: function, product 1, account, the current user,
            ' password and machine name.
            Assert.Equal(-113, New HttpUebertragung(GlobalDefs.AppPathLog, "KONTO1", "pw").SmsAccountKontoStand())
            ' Waits for "->" in the server output before reading it.
            LizenzServer.Warten(Function() Server.Text.Contains("->"))
            Dim Ausgabe As String = Server.Text
            Assert.Contains("Funktion: " & CInt(ehttpFunctions.LicSmsSendKontoStand) & vbLf, Ausgabe)
            Assert.Contains("Produkt: 1" & vbLf, Ausgabe)
            Assert.Contains("Konto: KONTO1" & vbLf, Ausgabe)
            Assert.Contains("Benutzer: " & Environment.UserName & vbLf, Ausgabe)
            Assert.Contains("Passwort: pw" & vbLf, Ausgabe)
            Assert.Contains("Computer: " & Environment.MachineName & vbLf, Ausgabe)
        End Using
    End Sub

    <Fact>
    Public Sub IndividuellerProxy_ErhaeltAbsoluteUrl()
        ' As a proxy, the listener answers every request with the encrypted "7", which the client
        ' must return as the balance.
        Using Proxy As New Webserver(Function(Anfrage) Encoding.ASCII.GetBytes(tools.tool.Crypt("7")))
            ' The ".invalid" host name cannot be resolved, so only the route through the proxy can
            ' succeed.
            ServerEintragen("lizenz.invalid:8085")
            Dim Ini As New IniProxy(GlobalDefs.AppPathLog)
            Ini.ProxyAktiviert = True
            Ini.ProxyIndividuell = True
            Ini.ProxyServer = "127.0.0.1"
            Ini.ProxyPort = Proxy.Port
            Assert.Equal(7, New HttpUebertragung(GlobalDefs.AppPathLog, "KONTO1", "pw").SmsAccountKontoStand())
            Const Basis As String = "http://lizenz.invalid:8085/LicService/?License&"
            Dim Anfrage As String = Proxy.Anfragen.Single
            Assert.StartsWith(Basis, Anfrage)
            ' After "License&" comes the encrypted function string. Decrypted, it starts with
            ' function 15, product 1, the account and an empty licence.
            Assert.StartsWith("15|1|KONTO1||", tools.tool.DeCrypt(Anfrage.Substring(Basis.Length)))
        End Using
    End Sub

    <Fact>
    Public Sub KeinServer_Minus5UndLog()
        ' Nothing listens on the free port, so the client returns -5 and logs it.
        ServerEintragen("127.0.0.1:" & Umgebung.FreierPort)
        Assert.Equal(-5, New HttpUebertragung(GlobalDefs.AppPathLog, "KONTO1", "pw").SmsAccountKontoStand())
        Assert.Contains("Fehler -5", Umgebung.LogText())
    End Sub

    <Fact>
    Public Sub UnlesbareAntwort_Minus2()
        Using Server As New Webserver(Function(Anfrage) Encoding.ASCII.GetBytes("<html>Wartung</html>"))
            ServerEintragen("127.0.0.1:" & Server.Port)
            ' A reply that cannot be decrypted as an answer gives -2.
            Assert.Equal(-2, New HttpUebertragung(GlobalDefs.AppPathLog, "KONTO1", "pw").SmsAccountKontoStand())
        End Using
    End Sub

    <Fact>
    Public Sub ProxyAktivOhneArt_FaelltNichtAus()
        ' With the proxy activated but neither individual nor default chosen, the result must be
        ' the same -5 as with no proxy, not an exception.
        ServerEintragen("127.0.0.1:" & Umgebung.FreierPort)
        Dim Ini As New IniProxy(GlobalDefs.AppPathLog) With {.ProxyAktiviert = True}
        Assert.Equal(-5, New HttpUebertragung(GlobalDefs.AppPathLog, "KONTO1", "pw").SmsAccountKontoStand())
    End Sub

    ' ---- helpers of this class ----

    Private Shared Sub ServerEintragen(HostUndPort As String)
        ' Setting LicenseServer stores the host and port that the client reads. The object itself
        ' is not kept.
        Dim Ini As New IniSettings(GlobalDefs.AppIniSettings, GlobalDefs.AppPathLog) With {.LicenseServer = HostUndPort}
    End Sub

    ''' <summary>An HttpListener on a free port that answers every request with the bytes the
    ''' function gives for its raw request target (404 for Nothing) and keeps the targets; as a proxy
    ''' it sees the absolute URL. Manifest() sets the answer for *.xml.</summary>
    Private NotInheritable Class Webserver
        Implements IDisposable

        ''' <summary>
        ''' The port is chosen when the object is created. Anfragen is shared with the listener
        ''' thread and is locked while it is written.
        ''' </summary>
        Public ReadOnly Port As Integer = Umgebung.FreierPort
        Public ReadOnly Anfragen As New List(Of String)
        Private ReadOnly Listener As New HttpListener
        Private ManifestText As String

        Public Sub New(Antwort As Func(Of String, Byte()))
            ' The "*" prefix accepts any host name, so a request sent through the proxy with a
            ' foreign Host header is still answered.
            Listener.Prefixes.Add("http://*:" & Port & "/")
            Listener.Start()
            Dim Faden As New Thread(
                Sub()
                    Try
                        ' Requests are handled one at a time on a background thread.
                        ' Listener.Close in Dispose makes GetContext throw, and the catch ends the
                        ' thread.
                        While Listener.IsListening
                            Dim k As HttpListenerContext = Listener.GetContext()
                            SyncLock Anfragen
                                Anfragen.Add(k.Request.RawUrl)
                            End SyncLock
                            ' Once Manifest has been called, every .xml request gets the manifest,
                            ' whatever the function would return.
                            Dim Daten As Byte() = If(k.Request.RawUrl.EndsWith(".xml") AndAlso ManifestText IsNot Nothing,
                                                     Encoding.UTF8.GetBytes(ManifestText), Antwort(k.Request.RawUrl))
                            If Daten Is Nothing Then
                                ' Nothing from the function means a 404 with an empty body.
                                k.Response.StatusCode = 404
                            Else
                                k.Response.ContentLength64 = Daten.Length
                                k.Response.OutputStream.Write(Daten, 0, Daten.Length)
                            End If
                            k.Response.Close()
                        End While
                    Catch ex As Exception
                        ' closed by Dispose, or a client gone: the server ends
                    End Try
                End Sub) With {.IsBackground = True}
            Faden.Start()
        End Sub

        Public ReadOnly Property Adresse As String
            Get
                Return "http://127.0.0.1:" & Port & "/"
            End Get
        End Property

        Public Sub Manifest(Version As String, Url As String)
            ManifestText = "<Update><Version>" & Version & "</Version><Url>" & Url & "</Url></Update>"
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Listener.Close()
        End Sub
    End Class

End Class
