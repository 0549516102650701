Imports Microsoft.Office.Core
Imports System.IO
Imports System.IO.Path
Imports tools
Imports System.Security.Cryptography


''' <summary>
''' Wraps the calls to the license server. The constructor reads the settings, proxy and license INI
''' files, builds one HttpWorker and fixes the account number and password. Most public methods then
''' build an encrypted request string through the GlobalDefs helpers, send it through that worker
''' and interpret the text reply.
''' </summary>
Public Class HttpUebertragung

    ''' <summary>
    ''' The constructor always reassigns this field, using the same default when no license server
    ''' is configured.
    ''' </summary>
    Private UrlBasis As String = "http://license.example/LicService/?License&"
    Private httpworker As HttpWorker
    Private IniProxy As IniProxy
    Private IniAcclic As IniLicAcc
    Private iniUsrLic As IniLicUsr
    Private IniSettings As IniSettings
    ''' <summary>
    ''' Sent with nearly every request. It is either passed to the constructor or read from the
    ''' local account license file.
    ''' </summary>
    Private _AccountNumber As String
    Private _Passwort As String


    ''' <summary>
    ''' Order matters here. UrlBasis must be final before the HttpWorker is built, because the
    ''' worker receives it as an argument. IniAcclic must exist before GetLokalAccountNr runs for an
    ''' empty account number.
    ''' </summary>
    Public Sub New(ByVal LogPfad As String, ByVal AccountNumber As String, ByVal Passwort As String)

        log.LogPfadFestlegen(AppPathLog)

        IniProxy = New IniProxy(LogPfad)
        IniAcclic = New IniLicAcc(LizenzdateiAccount, LogPfad)
        iniUsrLic = New IniLicUsr(LizenzdateiAktivierung, LogPfad)

        IniSettings = New IniSettings(AppIniSettings, LogPfad)
        ' An empty LicenseServer setting keeps the built-in host. Otherwise the configured host is
        ' placed between the http scheme and the fixed service path.
        If IniSettings.LicenseServer = "" Then
            UrlBasis = "http://license.example/LicService/?License&"
        Else
            UrlBasis = "http://" & IniSettings.LicenseServer & "/LicService/?License&"
        End If


        ' With the proxy disabled, or neither mode set, the connection is direct. Default mode
        ' passes only the default flag. Individual mode passes server, port and credentials. It is
        ' built second, so when both flags are set it replaces the default-mode worker and keeps
        ' ProxyDefault as its default flag.
        If Not IniProxy.ProxyAktiviert OrElse Not (IniProxy.ProxyDefault OrElse IniProxy.ProxyIndividuell) Then
            httpworker = New HttpWorker(LogPfad, UrlBasis, False, False, "", 0, "", "")
        Else
            If IniProxy.ProxyDefault Then
                httpworker = New HttpWorker(LogPfad, UrlBasis, True, False, "", 0, "", "")
            End If
            If IniProxy.ProxyIndividuell Then
                httpworker = New HttpWorker(LogPfad, UrlBasis, IniProxy.ProxyDefault, IniProxy.ProxyIndividuell, IniProxy.ProxyServer, IniProxy.ProxyPort, IniProxy.ProxyUser, IniProxy.ProxyPasswort)
            End If
        End If

        ' An empty account number falls back to KontoName from the account license file. It stays
        ' empty when that file does not exist.
        If AccountNumber = "" Then
            _AccountNumber = GetLokalAccountNr()
        Else
            _AccountNumber = AccountNumber
        End If

        _Passwort = Passwort

    End Sub

    ''' <summary>
    ''' Any positive reply means the SMS account exists, and zero or negative means it does not. A
    ''' non-numeric reply makes Integer.Parse throw to the caller.
    ''' </summary>
    Public Function SmsAccountExists() As Boolean

        Dim url As String = GetFunctionStringCrypted(ehttpFunctions.LicSmsAccountExists, Produkte.Safesender, _AccountNumber, "", System.Environment.UserName, _Passwort, System.Environment.MachineName)
        Dim retval As Integer = Integer.Parse(httpworker.BscHttpLicense(url))

        Select Case retval
            Case Is < 0
                Return False
            Case 0
                Return False
            Case Is > 0
                Return True
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' The reply is returned as the parsed balance with no range check. Non-numeric text throws.
    ''' </summary>
    Public Function SmsAccountKontoStand() As Integer

        Dim url As String = GetFunctionStringCrypted(ehttpFunctions.LicSmsSendKontoStand, Produkte.Safesender, _AccountNumber, "", System.Environment.UserName, _Passwort, System.Environment.MachineName)
        Return Integer.Parse(httpworker.BscHttpLicense(url))

    End Function

    ''' <summary>
    ''' Mail address, message text and both phone numbers travel inside the encrypted request
    ''' together with the account credentials. The server's numeric status code is returned
    ''' unchanged.
    ''' </summary>
    Public Function SmsSend(ByVal Mailadresse As String, ByVal SmsText As String, ByVal MobilEmpfaenger As String, ByVal MobilAbsender As String) As Integer

        Dim url As String = GetFunctionSmsSendCrypted(ehttpFunctions.LicSmsSend, Produkte.Safesender, _AccountNumber, "", System.Environment.UserName, _Passwort, System.Environment.MachineName, Mailadresse, SmsText, MobilEmpfaenger, MobilAbsender)
        Return Integer.Parse(httpworker.BscHttpLicense(url))

    End Function

    ''' <summary>
    ''' Lizenzen .Account
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AccountExists() As Boolean

        ' A local account license file counts as existence without asking the server. Otherwise a
        ' positive server reply means yes. Any exception, such as a non-numeric reply, is logged
        ' and reported as False.
        Try
            If IniAcclic.ExisitiertLizenzDatei Then
                Return True
            Else
                Dim url As String = GetFunctionStringCrypted(ehttpFunctions.LicAccountExists, Produkte.Safesender, _AccountNumber, "", System.Environment.UserName, _Passwort, System.Environment.MachineName)
                Dim retval As Integer = Integer.Parse(httpworker.BscHttpLicense(url))

                Select Case retval
                    Case 0
                        Return False
                    Case Is > 0
                        Return True
                    Case Else
                        Return False
                End Select
            End If
        Catch ex As Exception
            Logschreiben("AccountExists " & ex.Message)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Replies 0, 1 and 2 map to Kunde, Demo and Nfr. Any other number, or non-numeric text, yields
    ''' Demo, so an unreadable reply degrades to the demo type instead of throwing.
    ''' </summary>
    Public Function GetAccountTyp() As LizenzTyp

        Dim url As String = GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicAccountLizenzTyp, Produkte.Safesender, _AccountNumber, "", System.Environment.UserName, _Passwort, System.Environment.MachineName)
        Dim result As String = String.Empty
        result = httpworker.BscHttpLicense(url)

        If IsNumeric(result) Then
            Dim typ As Integer = Integer.Parse(result)
            Select Case typ
                Case 0
                    Return LizenzTyp.Kunde
                Case 1
                    Return LizenzTyp.Demo
                Case 2
                    Return LizenzTyp.Nfr
                Case Else
                    Return LizenzTyp.Demo
            End Select
        Else
            Return LizenzTyp.Demo
        End If

    End Function
    ''' <summary>
    ''' A numeric reply is returned as is, including negative values. Non-numeric text gives 0
    ''' remaining days.
    ''' </summary>
    Public Function GetAccountDemoTageRest() As Integer

        Dim result As String = String.Empty
        Dim url As String = GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicAccountDemoTageRest, Produkte.Safesender, _AccountNumber, "", System.Environment.UserName, _Passwort, System.Environment.MachineName)
        result = httpworker.BscHttpLicense(url)

        If IsNumeric(result) Then
            Dim tage As Integer = Integer.Parse(result)
            Return tage
        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Reads only the local file and makes no server call. Returns an empty string when the account
    ''' license file is missing.
    ''' </summary>
    Public Function GetLokalAccountNr() As String

        If Not IniAcclic.ExisitiertLizenzDatei Then
            Return String.Empty
        Else
            Return IniAcclic.KontoName
        End If

    End Function
    ''' <summary>
    ''' The mail address is placed in the account-number slot of the request, and the raw reply text
    ''' is returned.
    ''' </summary>
    Public Function GetAccountNrOverMail(ByVal Mailadresse As String) As String
        Dim url As String = GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicAccountEMailExist, Produkte.Safesender, Mailadresse, "", System.Environment.UserName, _Passwort, System.Environment.MachineName)
        Return httpworker.BscHttpLicense(url)
    End Function
    ''' <summary>
    ''' The license number goes into the second argument slot, and the reply is returned unparsed.
    ''' </summary>
    Public Function GetFunctionProduktReg(ByVal Lizenznummer As String) As String
        Dim url As String = GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicGetProductRegistration, Produkte.Safesender, _AccountNumber, Lizenznummer, System.Environment.UserName, _Passwort, System.Environment.MachineName)
        Return httpworker.BscHttpLicense(url)
    End Function

    ''' <summary>
    ''' Returns a company name. If the local account file's Registriert entry is the text "True",
    ''' the name comes from that file; otherwise it is the raw server reply. Returns empty when
    ''' AccountExists is False. Because AccountExists accepts any local account file, the server is
    ''' asked about existence only when that file is missing.
    ''' </summary>
    Public Function AccountRegistered() As String

        If AccountExists() Then
            If IniAcclic.Registriert = "True" Then
                Return IniAcclic.Firma
            Else
                Dim url As String = GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicAccountRegistrated, Produkte.Safesender, _AccountNumber, "", System.Environment.UserName, _Passwort, System.Environment.MachineName)
                Return httpworker.BscHttpLicense(url)
            End If

        Else
            Return String.Empty
        End If

    End Function
    ''' <summary>
    ''' Sends the given license string and parses the reply as an integer. Non-numeric text throws.
    ''' </summary>
    Public Function ProduktExist(ByVal ProduktLizenz As String) As Integer

        Dim url As String = GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicGetProductLizenzExists, Produkte.Safesender, _AccountNumber, ProduktLizenz, System.Environment.UserName, _Passwort, System.Environment.MachineName)
        Return Integer.Parse(httpworker.BscHttpLicense(url))

    End Function
    ''' <summary>
    ''' Same request pattern as ProduktExist, returning the server's total license count for the
    ''' given license string.
    ''' </summary>
    Public Function GetProduktLizenzenGesamt(ProduktLizenz As String) As Integer

        Dim url As String = GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicGetProductLizenzAll, Produkte.Safesender, _AccountNumber, ProduktLizenz, System.Environment.UserName, _Passwort, System.Environment.MachineName)
        Return Integer.Parse(httpworker.BscHttpLicense(url))

    End Function
    ''' <summary>
    ''' Same request pattern, returning the count of used licenses. A non-numeric reply throws.
    ''' </summary>
    Public Function GetProduktLizenzenUsed(ProduktLizenz As String) As Integer

        Dim url As String = GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicGetProductLizenzUsed, Produkte.Safesender, _AccountNumber, ProduktLizenz, System.Environment.UserName, _Passwort, System.Environment.MachineName)
        Return Integer.Parse(httpworker.BscHttpLicense(url))

    End Function
    ''' <summary>
    ''' Unlike the other product queries, the enum value is used twice: as the product argument and,
    ''' as its numeric text, in the license slot. For example, a member with value 3 sends "3".
    ''' </summary>
    Public Function GetProduktLizenzenVerfuegbar(ByVal ProduktLizenz As Produkte) As Integer

        Dim url As String = GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicGetProductLizenzFree, ProduktLizenz, _AccountNumber, CStr(CInt(ProduktLizenz)), System.Environment.UserName, _Passwort, System.Environment.MachineName)
        Return Integer.Parse(httpworker.BscHttpLicense(url))

    End Function
    ''' <summary>
    ''' Registers the address data for the account and returns the server's numeric status code.
    ''' </summary>
    Public Function AddressCreate(ByVal Firma As String, ByVal Vorname As String, ByVal Nachname As String, ByVal Strasse As String, ByVal Plz As String, ByVal Ort As String, ByVal EMail As String, ByVal SmsAccount As String, ByVal SmsPassword As String, ByVal Bemerkung As String) As Integer

        Dim url As String = GetFunctionAdrCreateCrypted(ehttpFunctions.LicAccountRegistration, Produkte.Safesender, _AccountNumber, "", System.Environment.UserName, _Passwort, System.Environment.MachineName, Firma, Vorname, Nachname, Strasse, Plz, Ort, EMail, "", "", Bemerkung)
        Return Integer.Parse(httpworker.BscHttpLicense(url))

    End Function
    ''' <summary>
    ''' Requests activation for the current Windows user on this machine and returns the parsed
    ''' numeric reply.
    ''' </summary>
    Public Function Aktivierung() As Integer

        Dim url As String = GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicUserActivation, Produkte.Safesender, _AccountNumber, "", System.Environment.UserName, _Passwort, System.Environment.MachineName)
        Return Integer.Parse(httpworker.BscHttpLicense(url))

    End Function
    Public Function GetAccountFirma() As String
        Dim url As String = GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicAddressFirma, Produkte.Safesender, _AccountNumber, "", System.Environment.UserName, _Passwort, System.Environment.MachineName)
        Return httpworker.BscHttpLicense(url)
    End Function

    ''' <summary>
    ''' prüft ob für Windows-Benutzer eine Aktivierung vorhanden ist
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Aktivierungvorhanden() As Boolean

        ' A positive reply means an activation exists. Zero, a negative value, or any exception
        ' during parsing or transfer gives False.
        Dim url As String = GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicUserActivated, Produkte.Safesender, _AccountNumber, "", System.Environment.UserName, _Passwort, System.Environment.MachineName)

        Try
            Dim result As Integer = Integer.Parse(httpworker.BscHttpLicense(url))
            If result > 0 Then
                Return True
            Else
                Return False

            End If

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' If the account file already holds a last-check timestamp, it is refreshed to now and True is
    ''' returned without a server call. The online check therefore runs only while that entry is
    ''' empty.
    ''' </summary>
    Public Function LoggedInUserAktivated() As Boolean

        Dim activateUserName As String = iniUsrLic.KontoName

        If IniAcclic.LetzteKontrolle <> String.Empty Then
            IniAcclic.LetzteKontrolle = Date.Now.ToString
            Return True
        End If

        Dim url As String = GlobalDefs.GetFunctionStringCrypted(ehttpFunctions.LicUserActivated, Produkte.Safesender, _AccountNumber, "", System.Environment.UserName, _Passwort, System.Environment.MachineName)
        Dim result As Integer

        result = Integer.Parse(httpworker.BscHttpLicense(url))
        MsgBox(result.ToString)
        ' Only a reply of zero counts as not activated. In that case the activation file is
        ' deleted and False is returned, even if the delete fails. Negative and positive replies
        ' both stamp the check time and return True.
        Select Case result
            Case Is < 0
                IniAcclic.LetzteKontrolle = Date.Now.ToString
                Return True
            Case 0
                Try
                    File.Delete(LizenzdateiAktivierung)
                    Return False
                Catch ex As Exception
                    Return False
                End Try
            Case Is > 0
                IniAcclic.LetzteKontrolle = Date.Now.ToString
                Return True
            Case Else
                Return True
        End Select


    End Function

End Class
