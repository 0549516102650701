' Reads and writes user license entries, kept encrypted in one file, as string properties. Getters
' decrypt the whole file in memory with DeCrypt and return the text after '=' on the first line
' that contains the key name, whatever its section. Setters call Datei_verschluesseln with False
' when the file exists, write into the Lizenz section with INI_Write, then call it with True. The
' constructor initializes the tools library, sets the log path that read errors are written to,
' and stores the file path, which is the only state.
Imports System.Text
Imports System.IO
Imports System.Windows.Forms
Imports tools.tool
Imports tools.Lizenztool
Imports tools.log
Imports Microsoft.Win32


Public Class IniLicUsr
    ''' <summary>
    ''' Path of the encrypted file; it is reopened on every property access.
    ''' </summary>
    Private _LizenzDatei As String

    Sub New(LizenzDatei As String, logpfad As String)
        InitializeDLL("<TOOLS_DLL_KEY>")
        LogPfadFestlegen(logpfad)
        _LizenzDatei = LizenzDatei
    End Sub

#Region "Definieren der einzelnen Property"
    ''' <summary>
    ''' Getters return an empty string for a missing file, a missing key or a read error.
    ''' </summary>
    Public Property KontoName() As String
        Get
            Return LicStreamAuslesen(IniEnums.LicUsrKey.KontoName)
        End Get
        Set(value As String)
            GetSetString(IniEnums.LicUsrHeader.Lizenz, IniEnums.LicUsrKey.KontoName, value)
        End Set
    End Property
    Public Property Computername() As String
        Get
            Return LicStreamAuslesen(IniEnums.LicUsrKey.Computername)
        End Get
        Set(value As String)
            GetSetString(IniEnums.LicUsrHeader.Lizenz, IniEnums.LicUsrKey.Computername, value)
        End Set
    End Property
    Public Property Username() As String
        Get
            Return LicStreamAuslesen(IniEnums.LicUsrKey.Username)
        End Get
        Set(value As String)
            GetSetString(IniEnums.LicUsrHeader.Lizenz, IniEnums.LicUsrKey.Username, value)
        End Set
    End Property
    Public Property Lizenztyp() As String
        Get
            Return LicStreamAuslesen(IniEnums.LicUsrKey.Lizenztyp)
        End Get
        Set(value As String)
            GetSetString(IniEnums.LicUsrHeader.Lizenz, IniEnums.LicUsrKey.Lizenztyp, value)
        End Set
    End Property
    ''' <summary>
    ''' File.Exists also gives False for a null or empty path.
    ''' </summary>
    Public Function ExisitiertLizenzDatei() As Boolean
        If (System.IO.File.Exists(_LizenzDatei)) Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region
  

#Region "Abholen und schreiben der Daten in und aus der Ini-Datei"
    ''' <summary>
    ''' Always returns an empty string, and the setters discard it.
    ''' </summary>
    Private Function GetSetString(ByVal IniHeader As IniEnums.LicUsrHeader, ByVal iniKey As IniEnums.LicUsrKey, value As String) As String
        Dim fehler As String = String.Empty
        Try

            If (ExisitiertLizenzDatei()) Then
                Datei_verschluesseln(_LizenzDatei, False)
            End If

            ' INI_Write's result goes into fehler, but the method returns an empty string
            ' regardless.
            fehler = INI_Write(IniHeader.ToString, iniKey.ToString, value, _LizenzDatei)

            ' Unlike in IniLicAcc, this runs even when the file did not exist before the write, so
            ' a file first written here is also passed through the True conversion.
            Datei_verschluesseln(_LizenzDatei, True)
            Return String.Empty
        Catch ex As Exception
            ' Exceptions from either Datei_verschluesseln call or from INI_Write are swallowed; a
            ' failure between the two calls leaves the file in its False form.
            Return String.Empty
        End Try
    End Function


    ''' <summary>
    ''' The parameter is named LicAccKey but holds a LicUsrKey; its ToString text is what the search
    ''' looks for.
    ''' </summary>
    Private Function LicStreamAuslesen(LicAccKey As IniEnums.LicUsrKey) As String

        If (Me.ExisitiertLizenzDatei()) Then
            Dim streamReaderText As String = DeCrypt(New StreamReader(_LizenzDatei, Encoding.Default).ReadToEnd)
            Dim readLine As String = String.Empty
            Try
                Dim mstream As New StringReader(streamReaderText)
                Do
                    readLine = mstream.ReadLine
                    If (readLine IsNot Nothing) Then
                        ' This is a substring match, so a line whose value or header contains the
                        ' key name can match before the intended entry.
                        If (readLine.Contains(LicAccKey.ToString)) Then
                            ' The split is on every '=', so for 'Username=a=b' only 'a' is
                            ' returned; a matching line without '=' fails at index 1, which is
                            ' logged and gives an empty string.
                            Dim spliter() As String = readLine.Split("=")
                            mstream.Close()
                            mstream.Dispose()
                            Return spliter(1)
                        End If
                    Else
                        Exit Do
                    End If
                Loop
                Return String.Empty
            Catch ex As Exception
                Logschreiben("Fehler UsrLic LicStreamAuslesen bei Zeile: " & readLine & " " & ex.Message)
                Return String.Empty
            End Try
        Else
            Return String.Empty
        End If

    End Function
    ''' <summary>
    ''' Returns an empty string for a null or unreadable stream.
    ''' </summary>
    Private Function StreamToString(ByVal s As System.IO.Stream) As String

        If s Is Nothing Then Return ""
        If Not s.CanRead Then Return ""

        Return New StreamReader(s).ReadToEnd()

    End Function

    ''' <summary>
    ''' Returns Nothing for null or empty input; the returned MemoryStream stays open because the
    ''' writer is not disposed, and its position sits after the written text.
    ''' </summary>
    Private Function StringToStream(ByVal layoutString As String) As System.IO.Stream

        'check for nothing or empty string
        If String.IsNullOrEmpty(layoutString) Then Return Nothing

        Dim writer As New IO.StreamWriter(New IO.MemoryStream())
        writer.Write(layoutString)
        writer.Flush()

        Return writer.BaseStream

    End Function
#End Region


End Class
