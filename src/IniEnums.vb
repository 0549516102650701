''' <summary>
''' Collects the enums that name INI sections (…Header) and keys (…Key) for the settings, proxy,
''' version, Empfaenger and licence files, plus the read/write switch and the activation result
''' codes. The INI classes pass member.ToString as the literal section and key text, so renaming a
''' member changes what is read and written and leaves existing entries unfound.
''' </summary>
Public Class IniEnums

    Public Enum eEmpfaengerHeader
        Config
    End Enum
    Public Enum eEmpfaengerKey
        EmbedMail
        LastUse
        Password
    End Enum

    Public Enum eProxyHeader
        Proxy
    End Enum
    Public Enum eProxyKey
        ProxyDefault
        ProxyIndividuell
        ProxyServer
        ProxyUser
        ProxyPasswort
        ProxyPort
        ProxyAktiviert
    End Enum

    Public Enum eSettingsHeader
        Config
    End Enum
    Public Enum eSettingsKey
        LastUse
        LastLicenseControl
        SendMsgFile
        SmsSender
        MasterPassword
        MasterPasswordUsed
        LicenseTyp
        AskSaveSend
        SaveActive
        ''' <summary>
        ''' Members without explicit values number from 0 in declaration order. Keys are stored by
        ''' name, so reordering leaves files intact but changes the number behind any cast.
        ''' </summary>
        LicenseServer
    End Enum

    Public Enum eVersionHeader
        UpdateInfo
    End Enum
    Public Enum eVersionKey
        Version
        ErstelltAm
    End Enum

    ''' <summary>
    ''' The explicit numbers, not the member order, define each result code; the successes Ok and
    ''' ProduktRegistrationErfolgreich are 0 and every other code is negative, so do not renumber them.
    ''' </summary>
    Public Enum eAktivierungsResponse
        Ok = 0
        BereitsAktiviert = -114
        AccountNichtVorhanden = -110
        AktivierungFehlgeschlagen = -111
        KeineFreieLizenzen = -112
        AnmeldeDatenNichtKorrekt = -113
        UnbekannterFehler = -119
        AccountEMailkontoNichtermitteltWerden = -120
        AccountEMailSendenFehlgeschlagen = -121
        ProduktRegistrationFehlgeschlagen = -130
        ProduktRegistrationSchonErfolgt = -131
        ProduktRegistrationErfolgreich = 0

    End Enum


    ''' <summary>
    ''' Same values as eGetSetMode; the GetSet helpers in the INI classes take eGetSetMode.
    ''' </summary>
    Public Enum GetSet
        SetMode = 0
        GetMode = 1
    End Enum

    Public Enum LicAccHeader
        Account
    End Enum

    Public Enum LicUsrHeader
        Lizenz
    End Enum


    Public Enum LicAccKey
        KontoName
        Passwort
        Registriert
        Firma
        ErstelltAm
        LizenzTyp
        LetzteKontrolle
    End Enum

    Public Enum LicUsrKey
        KontoName
        Lizenztyp
        Username
        Computername
        ErstelltAm
        LetzteKontrolle
    End Enum

    Public Enum eGetSetMode
        SetMode = 0
        GetMode = 1
    End Enum


End Class
