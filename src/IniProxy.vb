''' <summary>
''' Reads and writes proxy settings in the INI file at AppHttpProxyDatei, all under the section
''' Proxy, with one property per key. Each property goes through a typed helper that turns the enum
''' names into section and key text and calls tools.tool.INI_Read or INI_Write. Every get therefore
''' reads the file again and every set writes at once, with no caching. Only the password is stored
''' encrypted. The helpers pass 'false', '0' and '' as read defaults, and ExistsProxySettings tells
''' whether the file exists at all.
''' </summary>
Public Class IniProxy

#Region "Membervariablen"
    Private IniDatei As String

#End Region

#Region "Konstruktor"
    ''' <summary>
    ''' Sets the log path through tools.log and takes the fixed proxy INI path; the file is not
    ''' created here.
    ''' </summary>
    Public Sub New(logPfad As String)
        tools.log.LogPfadFestlegen(logPfad)
        IniDatei = AppHttpProxyDatei

    End Sub

#End Region

#Region "Properties"
    Public Property ProxyDefault() As Boolean
        Get
            ' The False passed as the fourth argument is ignored in GetMode.
            Return GetSetBoolean(Safesender.IniEnums.eGetSetMode.GetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyDefault,False)
        End Get
        Set(ByVal value As Boolean)
            GetSetBoolean(Safesender.IniEnums.eGetSetMode.SetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyDefault, value)
        End Set
    End Property
    Public Property ProxyIndividuell() As Boolean
        Get
            Return GetSetBoolean(Safesender.IniEnums.eGetSetMode.GetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyIndividuell,False)
        End Get
        Set(ByVal value As Boolean)
            GetSetBoolean(Safesender.IniEnums.eGetSetMode.SetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyIndividuell, value)
        End Set
    End Property
    Public Property ProxyAktiviert() As Boolean
        Get
            Return GetSetBoolean(Safesender.IniEnums.eGetSetMode.GetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyAktiviert,False)
        End Get
        Set(ByVal value As Boolean)
            GetSetBoolean(Safesender.IniEnums.eGetSetMode.SetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyAktiviert, value)
        End Set
    End Property
    ''' <summary>
    ''' Stored text that is not numeric reads as 0.
    ''' </summary>
    Public Property ProxyPort() As Integer
        Get
            Return GetSetInteger(Safesender.IniEnums.eGetSetMode.GetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyPort, 0)
        End Get
        Set(ByVal value As Integer)
            GetSetInteger(Safesender.IniEnums.eGetSetMode.SetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyPort, value)

        End Set
    End Property
    Public Property ProxyServer() As String
        Get
            Return GetSetString(Safesender.IniEnums.eGetSetMode.GetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyServer)
        End Get
        Set(ByVal value As String)
            GetSetString(Safesender.IniEnums.eGetSetMode.SetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyServer, value)
        End Set
    End Property
    Public Property ProxyUser() As String
        Get
            Return GetSetString(Safesender.IniEnums.eGetSetMode.GetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyUser)
        End Get
        Set(ByVal value As String)
            GetSetString(Safesender.IniEnums.eGetSetMode.SetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyUser, value)
        End Set
    End Property
    ''' <summary>
    ''' Stored through tools.tool.Crypt; an entry written in plain text before is read as it stands.
    ''' </summary>
    Public Property ProxyPasswort() As String
        Get
            Dim Wert As String = GetSetString(Safesender.IniEnums.eGetSetMode.GetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyPasswort)
            Try
                Return tools.tool.DeCrypt(Wert)
            Catch ex As Exception
                Return Wert
            End Try
        End Get
        Set(ByVal value As String)
            ' Encrypts before writing, which the getter reverses.
            GetSetString(Safesender.IniEnums.eGetSetMode.SetMode, Safesender.IniEnums.eProxyHeader.Proxy, Safesender.IniEnums.eProxyKey.ProxyPasswort, tools.tool.Crypt(value))
        End Set
    End Property
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' True only when the file exists; it says nothing about which keys the file holds.
    ''' </summary>
    Public Function ExistsProxySettings() As Boolean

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
    Private Function GetSetString(GetSetMode As Safesender.IniEnums.eGetSetMode, IniHeader As Safesender.IniEnums.eProxyHeader, iniKey As Safesender.IniEnums.eProxyKey, Optional Value As String = "") As String
        ' SetMode writes and returns Nothing, which the setters ignore; GetMode reads with '' as
        ' the default. eGetSetMode has two members, so Case Else is reached only by an
        ' out-of-range cast.
        Select Case GetSetMode
            Case Safesender.IniEnums.eGetSetMode.SetMode
                tools.tool.INI_Write(IniHeader.ToString, iniKey.ToString, Value, IniDatei)
                Return Nothing
            Case Safesender.IniEnums.eGetSetMode.GetMode
                Return tools.tool.INI_Read(IniHeader.ToString, iniKey.ToString, "", IniDatei)
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' In GetMode, numeric text is parsed, so '8080' gives 8080. Other text returns 0, and the ''
    ''' case returns Nothing, which is also 0 for Integer, so both non-numeric paths yield 0.
    ''' </summary>
    Private Function GetSetInteger(GetSetMode As Safesender.IniEnums.eGetSetMode, IniHeader As Safesender.IniEnums.eProxyHeader, iniKey As Safesender.IniEnums.eProxyKey, Optional Value As Integer = 0) As Integer
        Select Case GetSetMode
            Case Safesender.IniEnums.eGetSetMode.SetMode
                tools.tool.INI_Write(IniHeader.ToString, iniKey.ToString, Value.ToString, IniDatei)
                Return Nothing
            Case Safesender.IniEnums.eGetSetMode.GetMode
                Dim IniString As String = tools.tool.INI_Read(IniHeader.ToString, iniKey.ToString, "0", IniDatei)
                If IsNumeric(IniString) Then Return Integer.Parse(IniString)
                Select Case IniString.ToLower
                    Case ""
                        Return Nothing
                End Select
                Return 0
            Case Else
                Return Nothing
        End Select
    End Function
    ''' <summary>
    ''' Reading lowercases the text, so 'True', 'TRUE' and '1' give True. '0', 'false', '' and any
    ''' other text give False, since Nothing converts to False for Boolean. Writing stores
    ''' Value.ToString, 'True' or 'False', which reads back correctly.
    ''' </summary>
    Private Function GetSetBoolean(GetSetMode As Safesender.IniEnums.eGetSetMode, IniHeader As Safesender.IniEnums.eProxyHeader, iniKey As Safesender.IniEnums.eProxyKey, Optional Value As Boolean = Nothing) As Boolean
        Select Case GetSetMode
            Case Safesender.IniEnums.eGetSetMode.SetMode
                tools.tool.INI_Write(IniHeader.ToString, iniKey.ToString, Value.ToString, IniDatei)
                Return Nothing
            Case Safesender.IniEnums.eGetSetMode.GetMode
                Dim IniString As String = tools.tool.INI_Read(IniHeader.ToString, iniKey.ToString, "false", IniDatei).ToLower
                Select Case IniString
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
