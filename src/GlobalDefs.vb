' Holds process-wide state and helpers: a running flag, the current Outlook MailItem, and a tree
' of per-user folders and file paths under the roaming application-data folder, all computed once
' when the module is first used. Einstellungen creates that folder tree and has to run before
' anything writes to the Config, Data, Temp, Template or Log paths. The template helpers fill
' bracketed placeholders in mail and SMS text. The GetFunction…Crypted functions join request
' fields with Separator into one '|'-delimited string.
Imports Microsoft.Office.Interop.Outlook
Imports System.IO
Imports System.Net.Mime.MediaTypeNames
Imports tools
Imports Spire.Pdf

Module GlobalDefs

    'Globale variablen
    Public _Running As Boolean = False

    ''' <summary>
    ''' Holds an Outlook MailItem shared through the module; it is Nothing until something assigns
    ''' it, so readers must check it first.
    ''' </summary>
    Public _mailmessage As MailItem

    Public AppProgname As String = "SafeSender"
    ''' <summary>
    ''' Every path below is built by concatenation from this root, which ends in a backslash, so
    ''' each child is the root plus a name, e.g. &lt;AppData&gt;\&lt;AppProgname&gt;\Config\. The
    ''' initializers run once, so changing AppProgname later does not move them.
    ''' </summary>
    Public AppPathRoot As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & AppProgname & "\"
    Public AppPathConfig As String = AppPathRoot & "Config" & "\"
    Public AppPathTemp As String = AppPathRoot & "Temp" & "\"
    Public AppPathData As String = AppPathRoot & "Data" & "\"
    Public AppPathTemplate As String = AppPathRoot & "Template" & "\"
    Public AppPathLog As String = AppPathRoot & "Log" & "\"

    Public AppIniSettings As String = AppPathRoot & "Settings.ini"
    ''' <summary>
    ''' These Template file paths repeat the folder name instead of using AppPathTemplate and give
    ''' the same result; keep both in step if the folder name changes.
    ''' </summary>
    Public AppPathBodyPdf As String = AppPathRoot & "Template" & "\PdfBody.pdf"
    Public AppPathTemplatePdfDemo As String = AppPathRoot & "Template" & "\templateDemo.pdf"

    Public AppPathBodyMailTxt As String = AppPathRoot & "Template" & "\Mailbody.txt"
    Public AppPathBodyMailRtf As String = AppPathRoot & "Template" & "\Mailbody.rtf"
    Public AppPathBodyMailHtml As String = AppPathRoot & "Template" & "\Mailbody.html"

    Public AppPathBodyPasswortMailTxt As String = AppPathRoot & "Template" & "\MailbodyPasswort.txt"
    Public AppPathBodyPasswortMailRtf As String = AppPathRoot & "Template" & "\MailbodyPasswort.rtf"
    Public AppPathBodyPasswortMailHtml As String = AppPathRoot & "Template" & "\MailbodyPasswort.html"

    Public AppPathBodySms As String = AppPathRoot & "Template" & "\SmsBody.txt"


    Public AppPathDatenblatt As String = AppPathRoot & "Template" & "\Datenblatt-Safesender.pdf"

    ''' <summary>
    ''' Proxy settings live in their own INI file at the root, which IniProxy reads and writes.
    ''' </summary>
    Public AppHttpProxyDatei As String = AppPathRoot & "HttpProxy.ini"

    ''' <summary>
    ''' Field delimiter for the GetFunction…Crypted strings; no escaping is applied, so a '|' inside
    ''' any value cannot be told apart from a separator.
    ''' </summary>
    Public Const Separator As String = "|"

    ''' <summary>
    ''' Machine-wide location under CommonApplicationData, unlike the per-user licence files below.
    ''' </summary>
    Public LizenzdateiAccountAlt As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ZalbefenLicense\license.lic")

    ''' <summary>
    ''' The licence files lie in the same folder as AppPathRoot, spelt alike so that this holds where
    ''' paths are case-sensitive too.
    ''' </summary>
    Public LizenzdateiAccount As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "SafeSender\license.lic")
    Public LizenzdateiAktivierung As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "SafeSender\UserLic.Lic")

    ''' <summary>
    ''' Like the three subs below, opens the address with the shell's default handler, normally the
    ''' browser; any failure, such as a missing handler, is swallowed, so the caller gets no signal.
    ''' </summary>
    Public Sub WebSeiteAufrufenZALBEFEN()
        Try
            Process.Start("http://www.vendor.example")
        Catch ex As System.Exception
        End Try
    End Sub

    Public Sub WebSeitesafesenderHomepage()
        Try
            Process.Start("http://www.product.example")
        Catch ex As System.Exception
        End Try
    End Sub

    Public Sub WebSeitesafesenderShop()
        Try
            Process.Start("http://product.example/bezugsquellen")
        Catch ex As System.Exception
        End Try
    End Sub

    Public Sub HilfeDateiaufrufen()
        Try
            Process.Start("https://projekte.vendor.example/projects/safesender/wiki")
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Creates each missing folder, root first, then Log, Config, Data, Temp, Template and the
    ''' licence folder. Returns True when all are in place. On the first failure, e.g. access
    ''' denied, it logs the message through tools.log and returns False, and the later folders are
    ''' left uncreated.
    ''' </summary>
    Public Function Einstellungen() As Boolean
        Try

          
            If Not Directory.Exists(AppPathRoot) Then
                Directory.CreateDirectory(AppPathRoot)
            End If

            If Not Directory.Exists(AppPathLog) Then
                Directory.CreateDirectory(AppPathLog)
            End If

            If Not Directory.Exists(AppPathConfig) Then
                Directory.CreateDirectory(AppPathConfig)
            End If

            If Not Directory.Exists(AppPathData) Then
                Directory.CreateDirectory(AppPathData)
            End If

            If Not Directory.Exists(AppPathTemp) Then
                Directory.CreateDirectory(AppPathTemp)
            End If

            If Not Directory.Exists(AppPathTemplate) Then
                Directory.CreateDirectory(AppPathTemplate)
            End If

            If Not IO.Directory.Exists(Path.GetDirectoryName(LizenzdateiAccount)) Then
                IO.Directory.CreateDirectory(Path.GetDirectoryName(LizenzdateiAccount))
            End If

          
            Return True

        Catch ex As System.Exception
            tools.log.Logschreiben("Fehler beim Anlegen eines lokalen Verzeichnis " & ex.Message)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Konvertiert ein Bitmap in ein Icon
    ''' </summary>
    ''' <param name="theBMP">Das Bitmap, das konvertiert werden soll</param>
    ''' <returns>Ein Icon</returns>
    Public Function convBMPtoICO(ByVal theBMP As Bitmap) As System.Drawing.Icon

        ' GetHicon makes a new Windows icon handle from the bitmap and Icon.FromHandle wraps it; a
        ' Nothing bitmap raises NullReferenceException.
        convBMPtoICO = Icon.FromHandle(theBMP.GetHicon)

    End Function

    ''' <summary>
    ''' Replaces every occurrence of [Date], [Mailid] and [Receiver], matching case exactly; the
    ''' date uses the current culture's default format. Example: 'Mail [Mailid] for [Receiver]' with
    ''' MailId 'M7' and Receiver 'R1' gives 'Mail M7 for R1'. A Nothing MailId or Receiver removes
    ''' its placeholder, and a Nothing message throws.
    ''' </summary>
    Function ReplaceTemplateVariablen(Textnachricht As String, Datum As Date, MailId As String, Sender As String, Receiver As String) As String

        If Textnachricht.Contains("[Date]") Then
            Textnachricht = Textnachricht.Replace("[Date]", Datum.ToString)
        End If

        If Textnachricht.Contains("[Mailid]") Then
            Textnachricht = Textnachricht.Replace("[Mailid]", MailId)
        End If

        If Textnachricht.Contains("[Receiver]") Then
            Textnachricht = Textnachricht.Replace("[Receiver]", Receiver)
        End If

        Return Textnachricht

    End Function

    ''' <summary>
    ''' Same as ReplaceTemplateVariablen, plus [Key]. Order matters when a substituted value holds a
    ''' later placeholder: a Key of '[Mailid]' is itself replaced by MailId in the next step.
    ''' </summary>
    Function ReplaceTemplateVariablenSMS(SMSnachricht As String, Key As String, Datum As Date, MailId As String, Sender As String, Receiver As String) As String

        If SMSnachricht.Contains("[Date]") Then
            SMSnachricht = SMSnachricht.Replace("[Date]", Datum.ToString)
        End If

        If SMSnachricht.Contains("[Key]") Then
            SMSnachricht = SMSnachricht.Replace("[Key]", Key)
        End If

        If SMSnachricht.Contains("[Mailid]") Then
            SMSnachricht = SMSnachricht.Replace("[Mailid]", MailId)
        End If

        If SMSnachricht.Contains("[Receiver]") Then
            SMSnachricht = SMSnachricht.Replace("[Receiver]", Receiver)
        End If

        Return SMSnachricht

    End Function


    ''' <summary>
    ''' Calls Lizenztool.InitializeDLL, then joins seven fields in fixed order, with the enums as
    ''' their numeric values via CInt. Example: function 2, product 1, account 'A1', licence 'L1',
    ''' user 'u', password 'p', computer 'PC' gives '2|1|A1|L1|u|p|PC'. Only position identifies
    ''' each value, so the order must match whatever parses it.
    ''' </summary>
    Public Function GetFunctionStringCrypted(httpFunction As Enums.ehttpFunctions, Produkt As Enums.Produkte, AccountNummer As String,
                                             Lizenznummer As String, Username As String, Passwort As String, Computername As String) As String

        Lizenztool.InitializeDLL("LICENSE_KEY_PLACEHOLDER")

        Return CInt(httpFunction) & Separator & CInt(Produkt) & Separator & AccountNummer & Separator & Lizenznummer & Separator & Username _
                & Separator & Passwort & Separator & Computername


    End Function

    ''' <summary>
    ''' Extends the seven-field layout with the mail address, SMS text, and receiver and sender
    ''' mobile numbers, for eleven fields; SMS text that contains '|' shifts every field after it.
    ''' </summary>
    Public Function GetFunctionSmsSendCrypted(httpFunction As Enums.ehttpFunctions, Produkt As Enums.Produkte, AccountNummer As String,
                                             Lizenznummer As String, Username As String, Passwort As String, Computername As String, Mailadresse As String, SmsText As String, MobilEmpfaenger As String, MobilAbsender As String) As String

        Lizenztool.InitializeDLL("LICENSE_KEY_PLACEHOLDER")

        Return CInt(httpFunction) & Separator & CInt(Produkt) & Separator & AccountNummer & Separator & Lizenznummer & Separator & Username _
                & Separator & Passwort & Separator & Computername & Separator & Mailadresse & Separator & SmsText & Separator & MobilEmpfaenger & Separator & MobilAbsender


    End Function


    ''' <summary>
    ''' Appends the address fields after the seven common ones, fifteen fields in all and ending
    ''' with Bemerkung.
    ''' </summary>
    Public Function GetFunctionAdrCreateCrypted(httpFunction As Enums.ehttpFunctions, Produkt As Enums.Produkte, AccountNummer As String,
                                                Lizenznummer As String, Username As String, Passwort As String, Computername As String,
                                                Firma As String, Vorname As String, Nachname As String, Strasse As String,
                                                Plz As String, Ort As String, EMail As String, SmsAccount As String, SmsPassword As String,
                                                Bemerkung As String) As String

        Lizenztool.InitializeDLL("LICENSE_KEY_PLACEHOLDER")

        Return CInt(httpFunction) & Separator & CInt(Produkt) & Separator & AccountNummer & Separator & Lizenznummer & Separator & Username _
                & Separator & Passwort & Separator & Computername & Separator & Firma & Separator & Vorname _
                & Separator & Nachname & Separator & Strasse & Separator & Plz & Separator & Ort & Separator & EMail & Separator & Bemerkung


    End Function


End Module
