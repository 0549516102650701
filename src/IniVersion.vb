''' <summary>
''' Reads and writes the UpdateInfo section, with keys Version and ErstelltAm, of a Version.ini
''' under the 32-bit Program Files folder. It uses the same GetSet helper pattern as IniProxy, with
''' the version enums. Both properties are strings read from the file again on each access and
''' written straight through on each set.
''' </summary>
Public Class IniVersion

#Region "Membervariablen"
    Private IniDatei As String

#End Region

#Region "Konstruktor"
    Public Sub New(logPfad As String)
        tools.log.LogPfadFestlegen(logPfad)
        ' The path comes from the ProgramFiles(x86) environment variable. If that variable is not
        ' set, GetEnvironmentVariable returns Nothing, Path.Combine throws ArgumentNullException,
        ' and construction fails.
        IniDatei = System.IO.Path.Combine(Environment.GetEnvironmentVariable("ProgramFiles(x86)"), "Safesender\Version.ini")

    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Read with String.Empty passed as the default.
    ''' </summary>
    Public Property Version() As String
        Get
            Return GetSetString(Safesender.IniEnums.eGetSetMode.GetMode, Safesender.IniEnums.eVersionHeader.UpdateInfo, Safesender.IniEnums.eVersionKey.Version)
        End Get
        Set(ByVal value As String)
            GetSetString(Safesender.IniEnums.eGetSetMode.SetMode, Safesender.IniEnums.eVersionHeader.UpdateInfo, Safesender.IniEnums.eVersionKey.Version, value)
        End Set
    End Property
    Public Property ErstelltAm() As String
        Get
            Return GetSetString(Safesender.IniEnums.eGetSetMode.GetMode, Safesender.IniEnums.eVersionHeader.UpdateInfo, Safesender.IniEnums.eVersionKey.ErstelltAm)
        End Get
        Set(ByVal value As String)
            GetSetString(Safesender.IniEnums.eGetSetMode.SetMode, Safesender.IniEnums.eVersionHeader.UpdateInfo, Safesender.IniEnums.eVersionKey.ErstelltAm, value)
        End Set
    End Property
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' True only when the file exists, whatever keys it holds.
    ''' </summary>
    Public Function ExistsVersionSettings() As Boolean

        If System.IO.File.Exists(IniDatei) Then
            Return True
        Else
            Return False

        End If

    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    '''     Methode die Ini-Einträge schreiben und lesen kann.
    ''' </summary>
    ''' <param name="GetSetMode"> Legt fest ob Lese oder schreibmodus aktiv ist </param>
    ''' <param name="IniHeader">  Angabe der Ini-Sektion. </param>
    ''' <param name="iniKey">    Iniwert der geschrieben / gelesen werden soll. </param>
    ''' <param name="Value">     zu schreibende Wert nur im SetMode nötig. </param>
    ''' <returns>
    '''     Ausgelesener String
    ''' </returns>
    Private Function GetSetString(GetSetMode As Safesender.IniEnums.eGetSetMode, IniHeader As Safesender.IniEnums.eVersionHeader, iniKey As Safesender.IniEnums.eVersionKey, Optional Value As String = "") As String
        ' Same contract as the proxy helper: SetMode writes Value and returns Nothing, GetMode
        ' returns the stored text.
        Select Case GetSetMode
            Case Safesender.IniEnums.eGetSetMode.SetMode
                tools.tool.INI_Write(IniHeader.ToString, iniKey.ToString, Value, IniDatei)
                Return Nothing
            Case Safesender.IniEnums.eGetSetMode.GetMode
                Return tools.tool.INI_Read(IniHeader.ToString, iniKey.ToString, String.Empty, IniDatei)
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Numeric text is parsed, so '12' gives 12; '' and any other text yield 0, because Nothing is
    ''' 0 for Integer.
    ''' </summary>
    Private Function GetSetInteger(GetSetMode As Safesender.IniEnums.eGetSetMode, IniHeader As Safesender.IniEnums.eVersionHeader, iniKey As Safesender.IniEnums.eVersionKey, Optional Value As Integer = 0) As Integer
        Select Case GetSetMode
            Case Safesender.IniEnums.eGetSetMode.SetMode
                tools.tool.INI_Write(IniHeader.ToString, iniKey.ToString, Value.ToString, IniDatei)
                Return Nothing
            Case Safesender.IniEnums.eGetSetMode.GetMode
                Dim WertString As String = tools.tool.INI_Read(IniHeader.ToString, iniKey.ToString, "0", IniDatei)
                If IsNumeric(WertString) Then Return Integer.Parse(WertString)
                Select Case WertString.ToLower
                    Case ""
                        Return Nothing
                End Select
                Return 0
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' After lowercasing, 'true' or '1' gives True; everything else, including '', gives False.
    ''' Writing stores 'True' or 'False'.
    ''' </summary>
    Private Function GetSetBoolean(GetSetMode As Safesender.IniEnums.eGetSetMode, IniHeader As Safesender.IniEnums.eVersionHeader, iniKey As Safesender.IniEnums.eVersionKey, Optional Value As Boolean = Nothing) As Boolean
        Select Case GetSetMode
            Case Safesender.IniEnums.eGetSetMode.SetMode
                tools.tool.INI_Write(IniHeader.ToString, iniKey.ToString, Value.ToString, IniDatei)
                Return Nothing
            Case Safesender.IniEnums.eGetSetMode.GetMode
                Dim WertString As String = tools.tool.INI_Read(IniHeader.ToString, iniKey.ToString, "false", IniDatei).ToLower
                Select Case WertString
                    Case ""
                        Return Nothing
                    Case "false"
                        Return False
                    Case "true"
                        Return True
                    Case "0"
                        Return False
                    Case "1"
                        Return True
                    Case Else
                        Return False
                End Select
            Case Else

                Return Nothing

        End Select
    End Function

#End Region

End Class
