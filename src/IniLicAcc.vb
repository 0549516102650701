' Reads and writes account entries of a license file that is kept encrypted on disk, and exposes
' each entry as a string property. Getters go through LicStreamAuslesen, which decrypts the whole
' file in memory and scans it line by line for the key name, ignoring sections. Setters go through
' GetSetString, which calls Datei_verschluesseln with False before an INI_Write into the Account
' section and with True after it. The constructor must run first: it initializes the tools
' library, sets the log path that read errors go to, and stores the file path, which is the only
' state.
Imports System.Text
Imports System.IO
Imports tools.Lizenztool
Imports tools.tool
Imports tools.log

Public Class IniLicAcc
    ''' <summary>
    ''' Path of the license file; every read and write opens it anew, so nothing from the file is
    ''' cached between calls.
    ''' </summary>
    Private _LizenzDatei As String

    ''' <summary>
    ''' The file does not have to exist yet; reads of a missing file return empty strings.
    ''' </summary>
    Sub New(LizenzDatei As String, logpfad As String)
        InitializeDLL("<TOOLS_DLL_KEY>")
        LogPfadFestlegen(logpfad)
        _LizenzDatei = LizenzDatei
    End Sub

   
#Region "Definieren der einzelnen Property"
    ''' <summary>
    ''' Each getter returns an empty string when the file is missing, the key is not found or
    ''' reading fails, so an empty result cannot be told apart from a stored empty value.
    ''' </summary>
    Public Property KontoName() As String
        Get
            Return LicStreamAuslesen(IniEnums.LicAccKey.KontoName)
        End Get
        Set(value As String)
            GetSetString(IniEnums.LicAccHeader.Account, IniEnums.LicAccKey.KontoName, value)
        End Set
    End Property
    Public Property Firma() As String
        Get
            Return LicStreamAuslesen(IniEnums.LicAccKey.Firma)
        End Get
        Set(value As String)
            GetSetString(IniEnums.LicAccHeader.Account, IniEnums.LicAccKey.Firma, value)
        End Set
    End Property
    Public Property ErstelltAm() As String
        Get
            Return LicStreamAuslesen(IniEnums.LicAccKey.ErstelltAm)
        End Get
        Set(value As String)
            GetSetString(IniEnums.LicAccHeader.Account, IniEnums.LicAccKey.ErstelltAm, value)
        End Set
    End Property
    Public Property Passwort() As String
        Get
            Return LicStreamAuslesen(IniEnums.LicAccKey.Passwort)
        End Get
        Set(value As String)
            GetSetString(IniEnums.LicAccHeader.Account, IniEnums.LicAccKey.Passwort, value)
        End Set
    End Property

    Public Property Registriert() As String
        Get
            Return LicStreamAuslesen(IniEnums.LicAccKey.Registriert)
        End Get
        Set(value As String)
            GetSetString(IniEnums.LicAccHeader.Account, IniEnums.LicAccKey.Registriert, value)
        End Set
    End Property
    ''' <summary>
    ''' File.Exists gives False for a missing file and also for a null or empty path.
    ''' </summary>
    Public Function ExisitiertLizenzDatei() As Boolean
        If (File.Exists(_LizenzDatei)) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Property LetzteKontrolle() As String
        Get
            Return LicStreamAuslesen(IniEnums.LicAccKey.LetzteKontrolle)
        End Get
        Set(value As String)
            GetSetString(IniEnums.LicAccHeader.Account, IniEnums.LicAccKey.LetzteKontrolle, value)
        End Set
    End Property

#End Region

#Region "Abholen und schreiben der Daten in und aus der Ini-Datei"
    ''' <summary>
    ''' Always returns an empty string, and the setters discard it.
    ''' </summary>
    Private Function GetSetString(ByVal IniHeader As IniEnums.LicAccHeader, ByVal iniKey As IniEnums.LicAccKey, Value As String) As String
        Dim fehler As String = String.Empty
        Try
            ' Datei_verschluesseln with False runs only on an existing file, so the first write to
            ' a missing file goes straight to INI_Write.
            If (Me.ExisitiertLizenzDatei()) Then
                Datei_verschluesseln(_LizenzDatei, False)

            End If

            INI_Write(IniHeader.ToString, iniKey.ToString, Value, _LizenzDatei)

            ' Existence is checked again after the write, and only then does the True call return
            ' the file to the form that DeCrypt in LicStreamAuslesen reads.
            If (Me.ExisitiertLizenzDatei()) Then
                Datei_verschluesseln(_LizenzDatei, True)

            End If
            Return String.Empty
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function


    Private Function LicStreamAuslesen(LicAccKey As IniEnums.LicAccKey) As String

        If (Me.ExisitiertLizenzDatei()) Then
            Dim streamReaderText As String = DeCrypt(New StreamReader(_LizenzDatei, Encoding.Default).ReadToEnd)
            Dim readLine As String = String.Empty
            Try
                Dim mstream As New StringReader(streamReaderText)
                Do
                    readLine = mstream.ReadLine
                    If (readLine IsNot Nothing) Then
                        ' This is a substring match, so the first line that contains the key name
                        ' anywhere wins, even inside another line's value or a section header.
                        If (readLine.Contains(LicAccKey.ToString)) Then
                            ' The split is on every '='. For 'Firma=A=B' the parts are Firma, A
                            ' and B, and only 'A' is returned. A matching line without '=' makes
                            ' index 1 fail, and the Catch logs the line and returns an empty
                            ' string.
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
                Logschreiben("Fehler AccLic LicStreamAuslesen bei Zeile: " & readLine & " " & ex.Message)
                Return String.Empty
            End Try
        Else
            Return String.Empty
        End If

    End Function
    ''' <summary>
    ''' Returns an empty string for a null or unreadable stream; otherwise it reads from the
    ''' stream's current position to the end.
    ''' </summary>
    Private Function StreamToString(ByVal s As System.IO.Stream) As String

        If s Is Nothing Then Return ""
        If Not s.CanRead Then Return ""

        Return New StreamReader(s).ReadToEnd()

    End Function

    ''' <summary>
    ''' Returns Nothing for null or empty input, not an empty stream.
    ''' </summary>
    Private Function StringToStream(ByVal layoutString As String) As System.IO.Stream

        'check for nothing or empty string
        If String.IsNullOrEmpty(layoutString) Then Return Nothing

        Dim writer As New IO.StreamWriter(New IO.MemoryStream())
        writer.Write(layoutString)
        writer.Flush()

        ' The writer is left undisposed because disposing it would also close the MemoryStream;
        ' the returned stream's position sits at the end of the written text.
        Return writer.BaseStream

    End Function

#End Region


End Class
