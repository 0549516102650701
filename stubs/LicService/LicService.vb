' Stand-in for the vendor's licence/SMS server (the LicService the add-in calls over HTTP).
' It listens on http://127.0.0.1:PORT/LicService/ (PORT = first argument, default 8085), decrypts
' what follows "?License&" with tools.tool.DeCrypt, prints the fields and answers every request with
' tools.tool.Crypt("-113") (IniEnums.eAktivierungsResponse.AnmeldeDatenNichtKorrekt): it always
' refuses. The add-in reaches it through Settings.ini [Config] LicenseServer=127.0.0.1:PORT.
' Runs until the process is ended.
Imports System.Net
Imports System.Text

Module LicService

    Private Const Kennung As String = "?License&"
    Private Const Antwort As String = "-113"

    Private ReadOnly FeldNamen() As String = {"Funktion", "Produkt", "Konto", "Lizenz", "Benutzer", "Passwort", "Computer"}

    Function Main(args As String()) As Integer
        Dim Port As Integer = 8085
        If args.Length > 0 AndAlso Not Integer.TryParse(args(0), Port) Then
            Console.Error.WriteLine("Aufruf: LicService [Port]")
            Return 1
        End If

        Dim Listener As New HttpListener()
        Listener.Prefixes.Add("http://127.0.0.1:" & Port & "/LicService/")
        Listener.Start()
        Console.WriteLine("LicService wartet auf http://127.0.0.1:" & Port & "/LicService/ (Antwort immer " & Antwort & ")")

        Do
            Dim Kontext As HttpListenerContext = Listener.GetContext()
            Try
                AnfrageAusgeben(Kontext.Request.RawUrl)
                Dim Daten() As Byte = Encoding.UTF8.GetBytes(tools.tool.Crypt(Antwort))
                Kontext.Response.ContentType = "text/plain; charset=utf-8"
                Kontext.Response.ContentLength64 = Daten.Length
                Kontext.Response.OutputStream.Write(Daten, 0, Daten.Length)
            Catch ex As Exception
                Console.WriteLine("Fehler: " & ex.Message)
            Finally
                Kontext.Response.Close()
            End Try
        Loop
    End Function

    Private Sub AnfrageAusgeben(RawUrl As String)
        Console.WriteLine(Date.Now.ToString("yyyy-MM-dd HH:mm:ss") & " Anfrage " & RawUrl)
        Dim Pos As Integer = RawUrl.IndexOf(Kennung)
        If Pos < 0 Then
            Console.WriteLine("  (kein " & Kennung & ")")
            Exit Sub
        End If

        Dim Klartext As String
        Try
            Klartext = tools.tool.DeCrypt(Uri.UnescapeDataString(RawUrl.Substring(Pos + Kennung.Length)))
        Catch ex As Exception
            Console.WriteLine("  (nicht entschlüsselbar: " & ex.Message & ")")
            Exit Sub
        End Try

        Dim Felder() As String = Klartext.Split("|"c)
        For i As Integer = 0 To Felder.Length - 1
            Dim Name As String = If(i < FeldNamen.Length, FeldNamen(i), "Feld " & (i + 1))
            Console.WriteLine("  " & Name & ": " & Felder(i))
        Next
        Console.WriteLine("  -> " & Antwort)
    End Sub

End Module
