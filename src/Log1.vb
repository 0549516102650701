''' <summary>
''' Appends timestamped lines to a daily text file in the folder given at construction. If that
''' folder is empty or missing, the first write permanently switches to a log folder under the
''' user's application data, creating it if needed.
''' </summary>
Public Class Log1
    Private LogPfad As String

    ''' <summary>Pfad ohne Datei übergeben</summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal LogPfadOhneDatei As String)
        LogPfad = LogPfadOhneDatei
    End Sub
    ''' <summary>
    ''' Lines look like "yyyy.MM.dd HH:mm:ss;message" in a file named yyyy-MM-dd.txt. Returns an
    ''' empty string on success and the exception message on failure, instead of throwing.
    ''' </summary>
    Public Function Logschreiben(ByVal Meldung As String) As String

        If LogPfad = "" Or Not IO.Directory.Exists(LogPfad) Then
            LogPfad = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\log"
            If Not IO.Directory.Exists(LogPfad) Then IO.Directory.CreateDirectory(LogPfad)
        End If

        If Not LogPfad.EndsWith("\") Then LogPfad &= "\"
        Dim Datei As String = LogPfad & DateTime.Now.ToString("yyyy") & "-" & DateTime.Now.ToString("MM") & "-" & DateTime.Now.ToString("dd") & ".txt"

        Dim sw As IO.StreamWriter

        Try
            sw = New IO.StreamWriter(Datei, True)
            If Not IO.File.Exists(Datei) Then IO.File.Create(Datei)
            sw.WriteLine(DateTime.Now.ToString("yyyy") & "." & DateTime.Now.ToString("MM") & "." & DateTime.Now.ToString("dd") & " " & DateTime.Now.ToString("HH") _
                       & ":" & DateTime.Now.ToString("mm") _
                       & ":" & DateTime.Now.ToString("ss") _
                       & ";" & Meldung)
            sw.Flush()
            sw.Close()
            sw.Dispose()
            sw = Nothing

            Return String.Empty
        Catch Ex As Exception
            sw = Nothing
            Return Ex.Message
        End Try


    End Function

End Class
