''' <summary>
''' Holds the program settings in the Config section of Settings.ini. Each property reads or writes
''' the file on every access.
''' </summary>
Public Class IniSettings

#Region "Membervariablen"
    ''' <summary>
    ''' Path of the INI file and the only state this class holds, so each property access goes to
    ''' disk and nothing is cached.
    ''' </summary>
    Private IniDatei As String

#End Region

#Region "Konstruktor"
    Public Sub New(iniDatei As String, logPfad As String)
        ' Replaces the log path shared by every tools.log caller, not only the one for this
        ' instance.
        tools.log.LogPfadFestlegen(logPfad)
        Me.IniDatei = iniDatei

    End Sub

#End Region

#Region "Properties"
    Public Property AskSaveSend() As Boolean
        Get
            Return LesenBoolean(Safesender.IniEnums.eSettingsKey.AskSaveSend)
        End Get
        Set(ByVal value As Boolean)
            ' Boolean.ToString writes "True" or "False", and LesenBoolean reads either back
            ' correctly after ToLower.
            Schreiben(Safesender.IniEnums.eSettingsKey.AskSaveSend, value.ToString)
        End Set
    End Property
    Public Property MasterPasswordUsed() As Boolean
        Get
            ' Sender makes MasterPassword the PDF owner password only when this is True and
            ' MasterPassword is not empty.
            Return LesenBoolean(Safesender.IniEnums.eSettingsKey.MasterPasswordUsed)
        End Get
        Set(ByVal value As Boolean)
            Schreiben(Safesender.IniEnums.eSettingsKey.MasterPasswordUsed, value.ToString)
        End Set
    End Property
    Public Property MasterPassword() As String
        Get
            ' Stored and returned exactly as given, without tools.tool.Crypt.
            Return Lesen(Safesender.IniEnums.eSettingsKey.MasterPassword)
        End Get
        Set(ByVal value As String)
            Schreiben(Safesender.IniEnums.eSettingsKey.MasterPassword, value)
        End Set
    End Property
    ''' <summary>
    ''' Host and port of the licence server, e.g. "127.0.0.1:8085"; empty means the built-in one.
    ''' </summary>
    Public Property LicenseServer() As String
        Get
            Return Lesen(Safesender.IniEnums.eSettingsKey.LicenseServer)
        End Get
        Set(ByVal value As String)
            Schreiben(Safesender.IniEnums.eSettingsKey.LicenseServer, value)
        End Set
    End Property
    Public Property LastUse() As Date
        Get
            Return LesenDatum(Safesender.IniEnums.eSettingsKey.LastUse)
        End Get
        Set(ByVal value As Date)
            ' Written in the current culture's date format, which LesenDatum reads back with
            ' IsDate and Date.Parse.
            Schreiben(Safesender.IniEnums.eSettingsKey.LastUse, value.ToString)
        End Set
    End Property
    Public Property LastLicenseControl() As Date
        Get
            Return LesenDatum(Safesender.IniEnums.eSettingsKey.LastLicenseControl)
        End Get
        Set(ByVal value As Date)
            Schreiben(Safesender.IniEnums.eSettingsKey.LastLicenseControl, value.ToString)
        End Set
    End Property
#End Region

#Region "Private Methods"
    Private Function Lesen(iniKey As Safesender.IniEnums.eSettingsKey) As String
        ' INI_Read trims the value and matches the section and key regardless of letter case. A
        ' missing file, section or key gives the empty default.
        Return tools.tool.INI_Read(Safesender.IniEnums.eSettingsHeader.Config.ToString, iniKey.ToString, "", IniDatei)
    End Function
    Private Sub Schreiben(iniKey As Safesender.IniEnums.eSettingsKey, Value As String)
        ' INI_Write replaces the first matching key inside the section, or else inserts the key at
        ' the section's end. It creates the file and the section if they are missing.
        tools.tool.INI_Write(Safesender.IniEnums.eSettingsHeader.Config.ToString, iniKey.ToString, Value, IniDatei)
    End Sub
    ''' <summary>
    ''' As in IniProxy: "true" or "1" in any letter case give True; anything else, missing included,
    ''' gives False.
    ''' </summary>
    Private Function LesenBoolean(iniKey As Safesender.IniEnums.eSettingsKey) As Boolean
        ' Example: a stored "TRUE" becomes "true" and gives True, while "yes" or "0" give False.
        Select Case Lesen(iniKey).ToLower
            Case "true", "1"
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Text that IsDate rejects, empty included, gives Date.MinValue.
    ''' </summary>
    Private Function LesenDatum(iniKey As Safesender.IniEnums.eSettingsKey) As Date
        Dim Wert As String = Lesen(iniKey)
        If IsDate(Wert) Then Return Date.Parse(Wert)
        Return Date.MinValue
    End Function

#End Region

End Class
