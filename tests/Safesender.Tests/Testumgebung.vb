Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Office.Interop.Outlook

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Shared set-up: a fresh SafeSender folder, the add-in started by the host example, the licence
''' server stand-in, and the answering of modal dialogs.
''' </summary>
Public Module Umgebung

    Public Const Adresse As String = "ich@example.org"

    ''' <summary>File into which the browser stand-ins write each address they are given.</summary>
    Public ReadOnly BrowserProtokoll As String = BrowserEinrichten()

    ''' <summary>A folder put first on PATH for the browser stand-ins.</summary>
    Private Function BrowserEinrichten() As String
        Dim Ordner As String = Path.Combine(Path.GetTempPath, "browser-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Ordner)
        Environment.SetEnvironmentVariable("PATH", Ordner & ":" & Environment.GetEnvironmentVariable("PATH"))
        Return Path.Combine(Ordner, "adressen.txt")
    End Function

    ''' <summary>The addresses opened in the browser so far.</summary>
    Public Function BrowserAdressen() As String()
        Return If(File.Exists(BrowserProtokoll), File.ReadAllLines(BrowserProtokoll), {})
    End Function

    ''' <summary>Mono 6.8 opens a URL only if its first try, which looks the URL up as a program on
    ''' PATH, succeeds (it does not go on to xdg-open); so the PATH folder gets a program at that path
    ''' which writes the URL to the log. Another address finds no program and is not logged.</summary>
    Public Sub BrowserAdresseErwarten(Url As String)
        Dim Programm As String = Path.GetDirectoryName(BrowserProtokoll) & "/" & Url
        Directory.CreateDirectory(Path.GetDirectoryName(Programm))
        File.WriteAllText(Programm, "#!/bin/sh" & vbLf & "echo """ & Url & """ >> """ & BrowserProtokoll & """" & vbLf)
        Process.Start("chmod", "+x """ & Programm & """").WaitForExit()
    End Sub

    ''' <summary>Everything the add-in logged so far.</summary>
    Public Function LogText() As String
        Return String.Join(vbLf, Directory.GetFiles(Safesender.GlobalDefs.AppPathLog).Select(Function(d) File.ReadAllText(d)))
    End Function

    ''' <summary>Empties the SafeSender and Outlook stand-in folders, as on a new machine, and lets
    ''' GlobalDefs create the SafeSender folders again.</summary>
    Public Sub Zuruecksetzen()
        For Each Ordner In {Safesender.GlobalDefs.AppPathRoot, Host.Datenordner}
            If Directory.Exists(Ordner) Then Directory.Delete(Ordner, True)
        Next
        Safesender.GlobalDefs._mailmessage = Nothing
        Safesender.GlobalDefs._Running = False
        Safesender.GlobalDefs.Einstellungen()
    End Sub

    ''' <summary>Starts the add-in as the host example does and opens its compose window.</summary>
    Public Function Starten() As Verfassen
        Dim App As New _Application(Host.Datenordner, Adresse)
        Dim Fenster As New Verfassen(Host.AddinStarten(GetType(Safesender.AddinModule).Assembly.Location, App), App)
        Fenster.Show()
        Return Fenster
    End Function

    ''' <summary>Body and attachment names of the mail that MailSchreiben writes.</summary>
    Public Const Mailtext As String = "Grüße aus Köln: Maße für Öl und Äpfel, schöne Tage"
    Public ReadOnly Anhaenge As String() = {"Preisliste.txt", "Vertrag.csv"}

    ''' <summary>Writes a mail into the compose window: one recipient, subject "Angebot", Mailtext and
    ''' the two attachments, new files in a temp folder.</summary>
    Public Sub MailSchreiben(Fenster As Verfassen, Optional An As String = "bob@example.org")
        Fenster.txtAn.Text = An
        Fenster.txtBetreff.Text = "Angebot"
        Fenster.txtText.Text = Mailtext
        Dim Ordner As String = Path.Combine(Path.GetTempPath, "anhang-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Ordner)
        For Each Name In Anhaenge
            File.WriteAllText(Path.Combine(Ordner, Name), "Inhalt von " & Name)
            Fenster.lstAnhaenge.Items.Add(Path.Combine(Ordner, Name))
        Next
    End Sub

    Public Function Knopf(Fenster As Form, Text As String) As Button
        Return Alle(Of Button)(Fenster).First(Function(b) b.Text = Text)
    End Function

    Public Function Alle(Of T As Control)(Wurzel As Control) As List(Of T)
        Dim Liste As New List(Of T)
        For Each c As Control In Wurzel.Controls
            If TypeOf c Is T Then Liste.Add(CType(c, T))
            Liste.AddRange(Alle(Of T)(c))
        Next
        Return Liste
    End Function

    ''' <summary>The mails in the stand-in's Outbox or Inbox folder (one folder each).</summary>
    Public Function Mails(Name As String) As String()
        Dim Ordner As String = Path.Combine(Host.Datenordner, Name)
        If Not Directory.Exists(Ordner) Then Return {}
        Return Directory.GetDirectories(Ordner).OrderBy(Function(d) d).ToArray
    End Function

    Public Function FreierPort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim Port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return Port
    End Function

End Module

''' <summary>
''' The licence server stand-in (stubs/LicService) on a free port, with Settings.ini pointing the
''' add-in at it; Text() holds what it printed.
''' </summary>
Public Class LizenzServer
    Implements IDisposable

    Private ReadOnly Ausgabe As New List(Of String)
    Private ReadOnly Prozess As Process

    Public Sub New()
        Dim Port As Integer = Umgebung.FreierPort
        Dim Start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LicService.exe") & """ " & Port) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Prozess = Process.Start(Start)
        AddHandler Prozess.OutputDataReceived, Sub(s, e)
                                                    SyncLock Ausgabe
                                                        If e.Data IsNot Nothing Then Ausgabe.Add(e.Data)
                                                    End SyncLock
                                                End Sub
        Prozess.BeginOutputReadLine()
        Warten(Function() Text() <> "")
        Dim Ini As New Safesender.IniSettings(Safesender.GlobalDefs.AppIniSettings, Safesender.GlobalDefs.AppPathLog)
        Ini.LicenseServer = "127.0.0.1:" & Port
    End Sub

    ''' <summary>Everything printed so far, one line each.</summary>
    Public Function Text() As String
        SyncLock Ausgabe
            Return String.Join(vbLf, Ausgabe)
        End SyncLock
    End Function

    Public Shared Sub Warten(Bedingung As Func(Of Boolean))
        Dim Ende As Date = Date.Now.AddSeconds(20)
        While Not Bedingung() AndAlso Date.Now < Ende
            Threading.Thread.Sleep(50)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Prozess.HasExited Then Prozess.Kill()
    End Sub
End Class

''' <summary>
''' Answers the modal dialogs that open while it lives: message boxes are closed with the button
''' given (default the first) and their texts kept; other forms are handed to the actions, in order.
''' </summary>
Public Class Dialoge
    Implements IDisposable

    Public ReadOnly Meldungen As New List(Of String)
    Public ReadOnly Formulare As New List(Of Form)
    Private ReadOnly Handlungen As Queue(Of Action(Of Form))
    Private ReadOnly Erledigt As New HashSet(Of Form)
    Private WithEvents Uhr As New Timer With {.Interval = 100}
    Public Antwort As String

    Public Sub New(ParamArray Handlungen() As Action(Of Form))
        Me.Handlungen = New Queue(Of Action(Of Form))(Handlungen)
        Uhr.Start()
    End Sub

    Private Sub Uhr_Tick(sender As Object, e As EventArgs) Handles Uhr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Modal OrElse Not f.Visible OrElse Erledigt.Contains(f) Then Continue For
            Erledigt.Add(f)
            If f.GetType.Name = "MessageBoxForm" Then
                Meldungen.Add(f.Text & ": " & MeldungsText(f))
                Dim Knoepfe = Umgebung.Alle(Of Button)(f)
                Dim k As Button = If(Antwort Is Nothing, Knoepfe.First, Knoepfe.First(Function(b) b.Text.Replace("&", "") = Antwort))
                k.PerformClick()
            Else
                Formulare.Add(f)
                If Handlungen.Count > 0 Then Handlungen.Dequeue()(f) Else f.Close()
            End If
        Next
    End Sub

    Private Shared Function MeldungsText(f As Form) As String
        Dim Feld = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(Feld Is Nothing, "", CStr(Feld.GetValue(f)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Uhr.Stop()
        Uhr.Dispose()
    End Sub
End Class
