''' <summary>
''' One file per recipient in the Config folder: the key last used for that recipient, kept
''' encrypted, and when it was used.
''' </summary>
Public Class IniEmpfaenger

#Region "Membervariablen"
    Private IniDatei As String

#End Region

#Region "Konstruktor"
    Public Sub New(datei As String, logPfad As String)
        tools.log.LogPfadFestlegen(logPfad)
        IniDatei = datei

    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Stored through tools.tool.Crypt; a missing entry reads as an empty string.
    ''' </summary>
    Public Property Password() As String
        Get
            Return tools.tool.DeCrypt(Lesen(Safesender.IniEnums.eEmpfaengerKey.Password))
        End Get
        Set(ByVal value As String)
            Schreiben(Safesender.IniEnums.eEmpfaengerKey.Password, tools.tool.Crypt(value))
        End Set
    End Property
    Public Property LastUse() As Date
        Get
            Dim Wert As String = Lesen(Safesender.IniEnums.eEmpfaengerKey.LastUse)
            If IsDate(Wert) Then Return Date.Parse(Wert)
            Return Date.MinValue
        End Get
        Set(ByVal value As Date)
            Schreiben(Safesender.IniEnums.eEmpfaengerKey.LastUse, value.ToString)
        End Set
    End Property
#End Region

#Region "Private Methods"
    Private Function Lesen(iniKey As Safesender.IniEnums.eEmpfaengerKey) As String
        Return tools.tool.INI_Read(Safesender.IniEnums.eEmpfaengerHeader.Config.ToString, iniKey.ToString, "", IniDatei)
    End Function
    Private Sub Schreiben(iniKey As Safesender.IniEnums.eEmpfaengerKey, Value As String)
        tools.tool.INI_Write(Safesender.IniEnums.eEmpfaengerHeader.Config.ToString, iniKey.ToString, Value, IniDatei)
    End Sub

#End Region

End Class
