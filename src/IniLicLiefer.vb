' Reads and writes a plain INI license file through INI_Read and INI_Write, without the
' Datei_verschluesseln step that the other two license classes use. Each property maps to a
' section and key taken from the private enums, whose ToString text is what appears in the file.
' The typed helpers turn the stored text into values: GetSetString passes it through, and
' GetSetDate, GetSetInteger and GetSetBoolean parse it with fixed fallbacks. Each helper takes a
' GetSet mode, so one method serves both getter and setter, and in set mode its return value
' carries no data.
Imports System.IO
Imports tools.tool
Imports tools.log
Imports tools.Lizenztool

Public Class IniLicLiefer
    ''' <summary>
    ''' Path handed to every INI_Read and INI_Write call; it is only stored, never opened directly
    ''' except by File.Exists.
    ''' </summary>
    Private _LizenzDatei As String

    ''' <summary>
    ''' Initializes the tools library and sets its log path before the file path is stored; nothing
    ''' is read at construction.
    ''' </summary>
    Sub New(LizenzDatei As String, logpfad As String)
        InitializeDLL("<TOOLS_DLL_KEY>")
        LogPfadFestlegen(logpfad)
        _LizenzDatei = LizenzDatei
    End Sub

#Region "Definieren der einzelnen Property"
    Public Property KontoName() As String
        Get
            ' The empty string is the default passed to INI_Read for this key.
            Return GetSetString(IniEnums.GetSet.GetMode, LicLieferHeader.Account, LicLieferKey.KontoName, "")
        End Get
        Set(value As String)
            GetSetString(IniEnums.GetSet.SetMode, LicLieferHeader.Account, LicLieferKey.KontoName, value)
        End Set
    End Property
    Public Property ErstelltAm() As Date
        Get
            ' GetSetDate returns Date.MinValue for any stored text that IsDate rejects, including
            ' an empty or missing value.
            Return GetSetDate(IniEnums.GetSet.GetMode, LicLieferHeader.Account, LicLieferKey.ErstelltAm)
        End Get
        Set(value As Date)
            ' The Date goes through the string helper, so it is stored as its implicit text
            ' conversion and reads back only if IsDate accepts that text under the current
            ' culture.
            GetSetString(IniEnums.GetSet.SetMode, LicLieferHeader.Account, LicLieferKey.ErstelltAm, value)
        End Set
    End Property
    Public Property Produktname() As String
        Get
            Return GetSetString(IniEnums.GetSet.GetMode, LicLieferHeader.Account, LicLieferKey.Produktname, "")
        End Get
        Set(value As String)
            GetSetString(IniEnums.GetSet.SetMode, LicLieferHeader.Account, LicLieferKey.Produktname, value)
        End Set
    End Property
    ''' <summary>
    ''' The setter stores 'True' or 'False'; the getter lower-cases the text before matching, so
    ''' both read back correctly.
    ''' </summary>
    Public Property Registriert() As Boolean
        Get
            Return GetSetBoolean(IniEnums.GetSet.GetMode, LicLieferHeader.Account, LicLieferKey.Registriert, False)
        End Get
        Set(value As Boolean)
            GetSetBoolean(IniEnums.GetSet.SetMode, LicLieferHeader.Account, LicLieferKey.Registriert, value)
        End Set
    End Property
    ''' <summary>
    ''' The nine license slots share the Lizenz section and differ only in key name, Lizenz1 to
    ''' Lizenz9.
    ''' </summary>
    Public Property Lizenz1() As String
        Get
            Return GetSetString(IniEnums.GetSet.GetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz1, "")
        End Get
        Set(value As String)
            GetSetString(IniEnums.GetSet.SetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz1, value)
        End Set
    End Property
    Public Property Lizenz2() As String
        Get
            Return GetSetString(IniEnums.GetSet.GetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz2, "")
        End Get
        Set(value As String)
            GetSetString(IniEnums.GetSet.SetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz2, value)
        End Set
    End Property
    Public Property Lizenz3() As String
        Get
            Return GetSetString(IniEnums.GetSet.GetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz3, "")
        End Get
        Set(value As String)
            GetSetString(IniEnums.GetSet.SetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz3, value)
        End Set
    End Property
    Public Property Lizenz4() As String
        Get
            Return GetSetString(IniEnums.GetSet.GetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz4, "")
        End Get
        Set(value As String)
            GetSetString(IniEnums.GetSet.SetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz4, value)
        End Set
    End Property
    Public Property Lizenz5() As String
        Get
            Return GetSetString(IniEnums.GetSet.GetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz5, "")
        End Get
        Set(value As String)
            GetSetString(IniEnums.GetSet.SetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz5, value)
        End Set
    End Property
    Public Property Lizenz6() As String
        Get
            Return GetSetString(IniEnums.GetSet.GetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz6, "")
        End Get
        Set(value As String)
            GetSetString(IniEnums.GetSet.SetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz6, value)
        End Set
    End Property
    Public Property Lizenz7() As String
        Get
            Return GetSetString(IniEnums.GetSet.GetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz7, "")
        End Get
        Set(value As String)
            GetSetString(IniEnums.GetSet.SetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz7, value)
        End Set
    End Property
    Public Property Lizenz8() As String
        Get
            Return GetSetString(IniEnums.GetSet.GetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz8, "")
        End Get
        Set(value As String)
            GetSetString(IniEnums.GetSet.SetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz8, value)
        End Set
    End Property
    Public Property Lizenz9() As String
        Get
            Return GetSetString(IniEnums.GetSet.GetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz9, "")
        End Get
        Set(value As String)
            GetSetString(IniEnums.GetSet.SetMode, LicLieferHeader.Lizenz, LicLieferKey.Lizenz9, value)
        End Set
    End Property

    ''' <summary>
    ''' File.Exists also gives False for a null or empty path.
    ''' </summary>
    Public Function ExisitiertLizenzDatei() As Boolean
        If (File.Exists(_LizenzDatei)) Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Abholen und schreiben der Daten in und aus der Ini-Datei"
    ''' <summary>
    ''' In get mode it returns INI_Read's text with an empty default. In set mode it writes Value
    ''' and returns Nothing, as it does for any mode value that matches neither case.
    ''' </summary>
    Private Function GetSetString(ByVal GetSetMode As IniEnums.GetSet, ByVal IniHeader As LicLieferHeader, ByVal iniKey As LicLieferKey, Optional Value As String = "") As String
        Select Case GetSetMode
            Case IniEnums.GetSet.GetMode
                Return INI_Read(IniHeader.ToString, iniKey.ToString, "", Me._LizenzDatei)
            Case IniEnums.GetSet.SetMode
                INI_Write(IniHeader.ToString, iniKey.ToString, Value, _LizenzDatei)
        End Select
        Return Nothing
    End Function
    Private Function GetSetDate(ByVal GetSetMode As IniEnums.GetSet, ByVal IniHeader As LicLieferHeader, ByVal iniKey As LicLieferKey, Optional ByVal Value As Date = #1/1/1900#) As Date
        Select Case GetSetMode
            Case IniEnums.GetSet.GetMode
                Dim Result As String = INI_Read(IniHeader.ToString, iniKey.ToString, #1/1/1900#, Me._LizenzDatei)
                ' Every text that IsDate rejects, whether empty, the default text or anything
                ' else, ends as Date.MinValue, so callers see MinValue rather than the 1900
                ' default for a missing or unreadable date.
                If IsDate(Result) Then
                    ' Date.Parse, like IsDate, uses the current culture, so a value written under
                    ' one culture may not parse under another.
                    Return Date.Parse(Result)
                Else
                    Select Case Result.ToLower
                        Case String.Empty
                            Return Date.MinValue
                        Case "#1/1/1900#"
                            Return Date.MinValue
                        Case Else
                            Return Date.MinValue
                    End Select
                End If

            Case IniEnums.GetSet.SetMode
                ' Value.ToString formats with the current culture, which matches what the
                ' Date.Parse path expects on the same machine.
                INI_Write(IniHeader.ToString, iniKey.ToString, Value.ToString, _LizenzDatei)
                Return Date.MinValue
        End Select
        Return Date.MinValue
    End Function

    ''' <summary>
    ''' IsNumeric also accepts text that Integer.Parse rejects, such as '2.5' or a number beyond
    ''' Integer range, and then the exception reaches the caller; empty or non-numeric text gives 0.
    ''' </summary>
    Private Function GetSetInteger(ByVal GetSetMode As IniEnums.GetSet, ByVal IniHeader As LicLieferHeader, ByVal iniKey As LicLieferKey, Optional Value As Integer = 0) As Integer
        Select Case GetSetMode
            Case IniEnums.GetSet.GetMode
                Dim Result As String = INI_Read(IniHeader.ToString, iniKey.ToString, "0", Me._LizenzDatei)
                If IsNumeric(Result) Then
                    Return Integer.Parse(Result)
                Else
                    Select Case Result.ToLower
                        Case String.Empty
                            Return 0
                        Case Else
                            Return 0
                    End Select
                End If

            Case IniEnums.GetSet.SetMode
                INI_Write(IniHeader.ToString, iniKey.ToString, Value.ToString, _LizenzDatei)
                Return 0
        End Select
        Return 0
    End Function
    Private Function GetSetBoolean(ByVal GetSetMode As IniEnums.GetSet, ByVal IniHeader As LicLieferHeader, ByVal iniKey As LicLieferKey, Optional Value As Boolean = False) As Boolean
        Select Case GetSetMode
            Case IniEnums.GetSet.GetMode
                ' The text is lower-cased first, so 'True', 'TRUE' and 'true' all match the 'true'
                ' case.
                Dim result As String = INI_Read(IniHeader.ToString, iniKey.ToString, "false", Me._LizenzDatei).ToLower
                Select Case result
                    Case String.Empty
                        Return False
                    Case "false"
                        Return False
                    Case "true"
                        Return True
                    Case "0"
                        Return False
                    Case "1"
                        Return True
                    ' Nothing converts to False for a Boolean, so unrecognised text such as 'yes'
                    ' reads as False.
                    Case Else
                        Return Nothing
                End Select
            Case IniEnums.GetSet.SetMode
                ' Boolean.ToString writes 'True' or 'False', and the lower-casing in get mode maps
                ' both back.
                INI_Write(IniHeader.ToString, iniKey.ToString, Value.ToString, Me._LizenzDatei)
                Return False
        End Select

        Return False
    End Function
#End Region

    ''' <summary>
    ''' Member names become section names through ToString, so renaming a member moves the data to a
    ''' different section; the numeric values are never written.
    ''' </summary>
    Private Enum LicLieferHeader As Integer
        Account = 0
        Lizenz = 1
    End Enum

    ''' <summary>
    ''' Member names become key names through ToString; the numeric values only need to be distinct.
    ''' </summary>
    Private Enum LicLieferKey As Integer
        KontoName = 0
        ErstelltAm = 1
        Produktname = 2
        Registriert = 3
        Lizenz1 = 4
        Lizenz2 = 5
        Lizenz3 = 6
        Lizenz4 = 7
        Lizenz5 = 8
        Lizenz6 = 9
        Lizenz7 = 10
        Lizenz8 = 11
        Lizenz9 = 12
    End Enum

End Class
