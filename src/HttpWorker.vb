' Sends one GET request whose query part is encrypted with tools.tool.Crypt and returns the
' server's answer decrypted with tools.tool.DeCrypt. The constructor stores the base URL and the
' proxy choice once, and each BscHttpLicense call builds a fresh request from them, so different
' proxy settings need a new worker. Failures come back as string codes, not exceptions.
Imports System.IO
Imports System.Net

Public Class HttpWorker
    Private _UrlBasis As String
    Private _ProxyDefault As Boolean
    Private _ProxyIndividuell As Boolean

    Private _ProxyServer As String
    Private _ProxyPort As Integer
    Private _ProxyUser As String
    Private _ProxyPasswort As String

    Public Sub New(logpfad As String, BasisUrl As String, ProxyDefault As Boolean, ProxyIndividuell As Boolean, ProxyServer As String, ProxyPort As Integer, ProxyUser As String, ProxyPasswort As String)

        _UrlBasis = BasisUrl

        _ProxyDefault = ProxyDefault
        _ProxyIndividuell = ProxyIndividuell

        _ProxyServer = ProxyServer
        _ProxyPort = ProxyPort
        _ProxyUser = ProxyUser
        _ProxyPasswort = ProxyPasswort

        tools.Lizenztool.InitializeDLL("LICENSE_KEY_PLACEHOLDER")
        tools.log.LogPfadFestlegen(logpfad)


    End Sub


    Public Function BscHttpLicense(UrlWert As String) As String

        Try

            Dim _Request As HttpWebRequest = CType(WebRequest.Create(RequestUrl(UrlWert)), HttpWebRequest)
            _Request.ProtocolVersion = HttpVersion.Version10
            _Request.Timeout = 12000
            _Request.UserAgent = "Mozilla/4.0 (Compatible; IE6.0; Windows NT 5.1; SV1)"


            ' If both flags are set, the individual proxy wins because it is assigned second; with
            ' neither set, the request keeps its own default proxy.
            If _ProxyDefault Then
                _Request.Proxy = WebRequest.DefaultWebProxy
            End If

            If _ProxyIndividuell Then

                Dim _newProxy As New WebProxy(_ProxyServer, _ProxyPort)
                _newProxy.Credentials = New System.Net.NetworkCredential(_ProxyUser, _ProxyPasswort)
                _Request.Proxy = _newProxy

            End If

            Dim _Response As System.Net.HttpWebResponse
            _Response = CType(_Request.GetResponse(), HttpWebResponse)

            Dim _Stream As Stream = _Response.GetResponseStream()

            Dim _StreamReader As New StreamReader(_Stream)

            Dim Antwort As String = _StreamReader.ReadToEnd()
            _Response.Close()
            ' The whole body is read before decrypting; if DeCrypt throws, the last Catch returns
            ' '-2'.
            Return tools.tool.DeCrypt(Antwort)


        Catch ex As WebException

            ' Codes: '-5' for WebException (timeout after 12000 ms, name resolution, or a
            ' non-success status), '-4' for HttpListenerException, '-3' for
            ' ProtocolViolationException, and '-2', unlogged, for anything else. They share the
            ' return value with real answers.
            tools.log.Logschreiben("Fehler -5 bei Request bei Versand: WebException " + ex.Message)
            Return "-5"

        Catch exl As HttpListenerException

            tools.log.Logschreiben("Fehler -4 keine Verbindung zum Server. WebException: " + exl.Message)
            Return "-4"

        Catch exp As ProtocolViolationException

            tools.log.Logschreiben("Fehler -3 Protokollfehler. keine Verbindung zum Server. WebException: " + exp.Message)
            Return "-3"

        Catch ip As Exception

            Return "-2"

        Finally
            ' Runs on every path, including each Return inside Try and Catch.
            GC.Collect()
        End Try


    End Function

    Private Function RequestUrl(UrlWert As String) As String

        Return _UrlBasis & tools.tool.Crypt(UrlWert)


    End Function

End Class
