Imports Outlook = Microsoft.Office.Interop.Outlook

<Global.System.Runtime.InteropServices.Guid("EB786684-4126-4FD1-951A-4519BBDC6871"), _
Global.System.Runtime.InteropServices.ProgId("SafeSender.AddinModule")> _
Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Runs each setup step before InitializeComponent: global settings first, then the licensing
    ''' call, then the shared iniSettings object, then the log path, so the designer-created
    ''' components and the event handlers find them ready.
    ''' </summary>
    Sub New()
        MyBase.New()

        GlobalDefs.Einstellungen()
        tools.Lizenztool.InitializeDLL("LICENSE_KEY_PLACEHOLDER")
        ' The class-level iniSettings created here is the one ItemSend later stamps with LastUse;
        ' PruefenSicherSendenGewuenscht uses its own local instance instead.
        iniSettings = New IniSettings(AppIniSettings, GlobalDefs.AppPathLog)
        tools.log.LogPfadFestlegen(GlobalDefs.AppPathLog)
        ' Visual styles must be enabled before any control is created, which is why this precedes
        ' InitializeComponent.
        Application.EnableVisualStyles()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Update check after Outlook has finished loading the add-in; every failure along the way,
    ''' including a ProductVersion string Version.Parse cannot read, lands in the Catch and is only
    ''' logged, so startup continues.
    ''' </summary>
    Private Sub AddinModule_AddinStartupComplete(sender As Object, e As EventArgs) Handles Me.AddinStartupComplete
        Try
            ' The licensing call is repeated at each entry point (startup, ItemSend, address
            ' lookup) rather than relying on the constructor's call alone.
            tools.Lizenztool.InitializeDLL("LICENSE_KEY_PLACEHOLDER")
            ' CodeBase is a URI; LocalPath turns it into a file system path so File.Exists and
            ' GetVersionInfo can use it.
            Dim AppCodebase As String = New Uri(System.Reflection.Assembly.GetExecutingAssembly.CodeBase).LocalPath
            tools.log.Logschreiben("Installationsverzeichnis: " & AppCodebase)
            Dim SafesenderVersion As Version = Version.Parse("1.0.0.0")
            If System.IO.File.Exists(AppCodebase) Then SafesenderVersion = Version.Parse(FileVersionInfo.GetVersionInfo(AppCodebase).ProductVersion)


            Dim updateMgr As New ZalbefenAutoUpdater.ZalbefenAutoUpdate.UpdateManager(SafesenderVersion, "https://updates.example/Safesender/1.5/Safesender.xml")
            If updateMgr.UpdateExists Then
                If MsgBox("Neue Version für SafeSender vorhanden." _
                          & vbCrLf & "Bitte Installation durchführen. Dauer ca. 1-2 Minuten.", MsgBoxStyle.YesNo, "Neue Version Safesender " & updateMgr.UpdateVersion.ToString) = MsgBoxResult.Yes Then
                    tools.log.Logschreiben("Installierte Version: Safesenser " & SafesenderVersion.ToString)
                    tools.log.Logschreiben("Neues Update online verfügbar. Starte Download")

                    ' Set before DownloadUpdate so the update manager knows the download is meant
                    ' to be installed right away.
                    updateMgr.UpdatestartAfterDownload = True
                    Dim UpdateName As String = updateMgr.DownloadUpdate(False)
                    tools.log.Logschreiben("Updatedatei: & " & UpdateName)
                    ' Polls for the downloaded file: j runs from 0 to 10, so at most 11 checks,
                    ' and each miss sleeps 500 ms, about 5.5 seconds in total before giving up
                    ' silently.
                    Dim j As Integer = 0
                    Do
                        If Not System.IO.File.Exists(UpdateName) Then
                            tools.log.Logschreiben("Warte auf: " & UpdateName)
                            System.Threading.Thread.Sleep(500)
                        Else
                            tools.log.Logschreiben("Update Datei: " & UpdateName)
                            ' Once the file exists the installer is started and Outlook is quit,
                            ' so the add-in's files can be replaced; Exit Do ends the polling.
                            updateMgr.InstallUpdateAndClose(UpdateName, False, ZalbefenAutoUpdater.ZalbefenAutoUpdate.UpdateManager.InstallMode.Normal)
                            tools.log.Logschreiben("Outlook wird beendet..")
                            OutlookApp.Quit()
                            Exit Do
                        End If
                        j = j + 1
                    Loop While j <= 10
                End If
            End If
        Catch exep As Exception
            tools.log.Logschreiben("Fehler beim automatischen Update! " & exep.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Casts the base class's current instance to this type so other code can reach members such as
    ''' OutlookApp.
    ''' </summary>
    Public Shared ReadOnly Property CurrentInstance() As Safesender.AddinModule
        Get
            Return CType(AddinExpress.MSO.ADXAddinModule.CurrentInstance, Safesender.AddinModule)
        End Get
    End Property

    Public ReadOnly Property OutlookApp() As Microsoft.Office.Interop.Outlook._Application
        Get
            ' DirectCast throws InvalidCastException if the host is not an Outlook application
            ' object.
            Return DirectCast(HostApplication, Microsoft.Office.Interop.Outlook._Application)
        End Get
    End Property

    ''' <summary>
    ''' Intercepts every outgoing item: if the ini setting asks for it and no secure send is
    ''' running, the user is asked, and on yes the normal send is always cancelled in Finally, even
    ''' when a check below exits early, so the mail stays open for correction or for the Send form.
    ''' </summary>
    Private Sub adxOutlookEvents_ItemSend(sender As Object, e As AddinExpress.MSO.ADXOlItemSendEventArgs) Handles adxOutlookEvents.ItemSend
        tools.Lizenztool.InitializeDLL("LICENSE_KEY_PLACEHOLDER")
        ' The Running flag is set to True just before the Send form opens; while it is True, later
        ' sends skip the prompt and go out normally.
        If PruefenSicherSendenGewuenscht() And _Running = False Then


            Dim AbfrageSichersendenForm As New AbfrageSichersenden(AppIniSettings, ImageListeIcon, AppPathLog)
            AbfrageSichersendenForm.ShowDialog()
            AbfrageSichersendenForm.Dispose()
            ' If the user declines, nothing else happens and Outlook sends the item normally.
            If AbfrageSichersendenForm.SicherSendengewuenscht = True Then
                _mailmessage = Nothing
                Try
                    ' Das gesendete Element, nicht das des aktiven Inspectors (bei Antworten im Lesebereich gibt es keinen).
                    If TypeOf (e.Item) Is Outlook._MailItem Then
                        _mailmessage = TryCast(e.Item, Outlook._MailItem)
                        Dim objRecpt As Outlook.Recipient
                        ' Resolving first makes To, CC and BCC reflect resolved recipients before
                        ' the checks below read them.
                        For Each objRecpt In _mailmessage.Recipients
                            If Not objRecpt.Resolved Then
                                objRecpt.Resolve()
                            End If
                        Next
                        ' Nothing in To means no recipient; Exit Sub still runs the Finally, so
                        ' the send stays cancelled.
                        If _mailmessage.To Is Nothing Then
                            tools.log.Logschreiben("Kein Mailempfänger angegeben.")
                            MessageBox.Show("Kein Mailempfänger angegeben" & vbCrLf _
                                            & "Bitte zuerst Mailadresse eingeben.", _
                                            "Kein Mailempfänger angegeben", MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                            MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                        ' Outlook joins several To recipients with semicolons, so any ";" means
                        ' more than one, e.g. "A; B" is rejected.
                        If _mailmessage.To.Contains(";") Then
                            tools.log.Logschreiben("Mehr als ein Empfänger angegeben")
                            MessageBox.Show("Sichere E-Mails können nur an einzelne Empfänger gesendet werden." & vbCrLf _
                                            & "Bitte überzählige Mailadressen entfernen.", _
                                            "Mehr als ein Empfänger angegeben", MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                            MessageBoxDefaultButton.Button1)
                            Exit Sub
                        End If
                        ' CC and BCC must be completely empty; any non-Nothing value, even one
                        ' recipient, blocks secure sending.
                        If _mailmessage.CC IsNot Nothing Then
                            tools.log.Logschreiben("Sichere E-Mails dürfen keine CC Empfänger enthalten")
                            MessageBox.Show("Sichere E-Mails dürfen keine CC Empfänger enthalten." & vbCrLf _
                                            & "Bitte alle Mailadressen aus CC entfernen.", "Sichere E-Mails dürfen keine CC Empfänger enthalten.", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        If _mailmessage.BCC IsNot Nothing Then
                            tools.log.Logschreiben("Sichere E-Mails dürfen keine BCC Empfänger enthalten")
                            MessageBox.Show("Sichere E-Mails dürfen keine BCC Empfänger enthalten." & vbCrLf _
                                            & "Bitte alle Mailadressen aus BCC entfernen.", "Sichere E-Mails dürfen keine BCC Empfänger enthalten.", _
                                            MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        Dim acctype As Outlook.OlAccountType = _mailmessage.SendUsingAccount.AccountType
                        ' The account-type test currently has no effect; POP3 and other account
                        ' types pass through like IMAP and Exchange.
                        If acctype <> Outlook.OlAccountType.olImap AndAlso acctype <> Outlook.OlAccountType.olExchange Then
                            ' Sichere Mail funktioniert auch mit POP3
                        End If

                        _Running = True
                        ' Both address helpers read the class-level mail item set above, so it
                        ' must be assigned before this constructor call; only strings (recipient,
                        ' sender, subject) reach the form.
                        Dim SendForm As New Send(ImageListeIcon, GetMailaddressFromOutlookMailItem, GetSenderMailadresse(), _mailmessage.Subject)
                        Dim monitor As Rectangle = System.Windows.Forms.Screen.GetBounds(SendForm)
                        With SendForm
                            .MaximizeBox = False
                            .MinimizeBox = False
                            ' Centres the form on its screen; with a 1920 px wide monitor and a
                            ' 600 px form, Left = (1920 − 600) / 2 = 660.
                            .Left = ((monitor.Width - .Width) / 2)
                            .Top = ((monitor.Height - .Height) / 2)
                            .FormBorderStyle = FormBorderStyle.Fixed3D
                            .Show()
                        End With
                        ' Recorded only when the Send form was actually shown, not when a check
                        ' rejected the mail.
                        iniSettings.LastUse = Date.Now
                    End If

                Finally
                    ' Das Element des Ereignisses gibt Add-in Express selbst frei; der Send-Dialog verwendet es weiter.
                    e.Cancel = True
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tries three sources in order and returns the first that tools.tool.CheckEMail accepts: the
    ''' session user's address, the sending account's SMTP address, then the default store session's
    ''' user address.
    ''' </summary>
    Private Function GetSenderMailadresse() As String
        Dim mailadresse As String
        mailadresse = String.Empty
        mailadresse = _mailmessage.Session.CurrentUser.Address
        If tools.tool.CheckEMail(mailadresse) Then
            Return mailadresse
        Else
            mailadresse = _mailmessage.SendUsingAccount.SmtpAddress
            If tools.tool.CheckEMail(mailadresse) Then
                Return mailadresse
            Else
                mailadresse = _mailmessage.Session.DefaultStore.Session.CurrentUser.Address
                If tools.tool.CheckEMail(mailadresse) Then
                    Return mailadresse
                ElseIf mailadresse = String.Empty Then
                    Return _mailmessage.SenderEmailAddress
                Else
                    Return String.Empty
                End If
            End If
        End If
    End Function


    ''' <summary>
    ''' Reads AskSaveSend from a fresh IniSettings on every send, so changes saved by the options
    ''' dialog take effect at once.
    ''' </summary>
    Private Function PruefenSicherSendenGewuenscht() As Boolean
        Dim iniSettings As New IniSettings(AppIniSettings, GlobalDefs.AppPathLog)
        Try

            PruefenSicherSendenGewuenscht = iniSettings.AskSaveSend
            iniSettings = Nothing
        Catch ex As Exception
            ' Any failure reading the setting returns False, which makes ItemSend let the mail go
            ' out normally without asking.
            iniSettings = Nothing
            Return False
        End Try
    End Function

#Region "Sicher senden"
    Private Sub AdxRibbonBtSenden_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonBtSenden.OnClick
        Senden()
    End Sub


    ''' <summary>
    ''' Manual secure send from the ribbon: same recipient checks as ItemSend, but it works on the
    ''' active inspector's item and does not cancel any send, check Running or stamp LastUse.
    ''' </summary>
    Private Sub Senden()
        _mailmessage = Nothing
        Dim iActInsp As Outlook._Inspector = OutlookApp.ActiveInspector
        Try
            ' Only mail items are handled; for any other item type the method just releases the
            ' COM references in Finally.
            If TypeOf (iActInsp.CurrentItem) Is Outlook._MailItem Then
                _mailmessage = TryCast(iActInsp.CurrentItem, Outlook._MailItem)
                Dim objRecpt As Outlook.Recipient
                For Each objRecpt In _mailmessage.Recipients
                    If Not objRecpt.Resolved Then
                        objRecpt.Resolve()
                    End If
                Next
                If _mailmessage.To Is Nothing Then
                    tools.log.Logschreiben("Kein Mailempfänger angegeben.")
                    MessageBox.Show("Kein Mailempfänger angegeben" & vbCrLf _
                                    & "Bitte zuerst Mailadresse eingeben.", _
                                    "Kein Mailempfänger angegeben", MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                    MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                If _mailmessage.To.Contains(";") Then
                    tools.log.Logschreiben("Mehr als ein Empfänger angegeben")
                    MessageBox.Show("Sichere E-Mails können nur an einzelne Empfänger gesendet werden." & vbCrLf _
                                    & "Bitte überzählige Mailadressen entfernen.", _
                                    "Mehr als ein Empfänger angegeben", MessageBoxButtons.OK, MessageBoxIcon.Information, _
                                    MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If
                If _mailmessage.CC IsNot Nothing Then
                    tools.log.Logschreiben("Sichere E-Mails dürfen keine CC Empfänger enthalten")
                    MessageBox.Show("Sichere E-Mails dürfen keine CC Empfänger enthalten." & vbCrLf _
                                    & "Bitte alle Mailadressen aus CC entfernen.", "Sichere E-Mails dürfen keine CC Empfänger enthalten.", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If _mailmessage.BCC IsNot Nothing Then
                    tools.log.Logschreiben("Sichere E-Mails dürfen keine BCC Empfänger enthalten")
                    MessageBox.Show("Sichere E-Mails dürfen keine BCC Empfänger enthalten." & vbCrLf _
                                    & "Bitte alle Mailadressen aus BCC entfernen.", "Sichere E-Mails dürfen keine BCC Empfänger enthalten.", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim SendForm As New Send(ImageListeIcon, GetMailaddressFromOutlookMailItem, GetSenderMailadresse, _mailmessage.Subject)
                Dim monitor As Rectangle = System.Windows.Forms.Screen.GetBounds(SendForm)
                With SendForm
                    .MaximizeBox = False
                    .MinimizeBox = False
                    .Left = ((monitor.Width - .Width) / 2)
                    .Top = ((monitor.Height - .Height) / 2)
                    .FormBorderStyle = FormBorderStyle.Fixed3D
                    ' Show is modeless, so the method continues straight on to Finally while the
                    ' form stays open.
                    .Show()
                End With
            End If

        Finally
            ' Releases the inspector and the mail item COM references once the form has its
            ' strings; the mail item field is therefore not usable after this method returns.
            If iActInsp IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(iActInsp) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(iActInsp)
            End If
            If _mailmessage IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(_mailmessage) Then
                System.Runtime.InteropServices.Marshal.ReleaseComObject(_mailmessage)
            End If
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Looks up the first recipient's address; the loop always leaves during its first pass, so
    ''' later recipients are never examined.
    ''' </summary>
    Private Function GetMailaddressFromOutlookMailItem() As String
        tools.Lizenztool.InitializeDLL("LICENSE_KEY_PLACEHOLDER")
        Try
            If Not _mailmessage Is Nothing Then
                Dim mailadresse As String = String.Empty
                ' With no recipients the loop body never runs and the result falls through to
                ' String.Empty.
                Dim rec As Outlook.Recipients = _mailmessage.Recipients
                Dim pa As Outlook.PropertyAccessor
                For Each myRecipient As Outlook.Recipient In rec
                    pa = myRecipient.PropertyAccessor

                    ' Each of the three property reads has its own Try, so a property that is
                    ' missing or throws just moves on to the next tag.
                    Try
                        mailadresse = CType(pa.GetProperty("http://schemas.microsoft.com/mapi/proptag/0x39FE001E"), String)
                        If tools.tool.CheckEMail(mailadresse) Then GetMailaddressFromOutlookMailItem = mailadresse : Exit Function
                    Catch ex As Exception
                    End Try
                    Try
                        mailadresse = CType(pa.GetProperty("http://schemas.microsoft.com/mapi/proptag/0x39FE001F"), String)
                        If tools.tool.CheckEMail(mailadresse) Then GetMailaddressFromOutlookMailItem = mailadresse : Exit Function
                    Catch ex As Exception
                    End Try
                    Try
                        mailadresse = CType(pa.GetProperty("http://schemas.microsoft.com/mapi/proptag/0x3003001F"), String)
                        If tools.tool.CheckEMail(mailadresse) Then GetMailaddressFromOutlookMailItem = mailadresse : Exit Function
                    Catch ex As Exception
                    End Try
                    ' After all three reads, mailadresse holds the last value that was read
                    ' successfully, or the empty string if none succeeded.
                    If tools.tool.CheckEMail(mailadresse) Then GetMailaddressFromOutlookMailItem = mailadresse : Exit Function
                    ' Fallback when no tag gave a valid address: the raw To display string, which
                    ' is not validated.
                    GetMailaddressFromOutlookMailItem = _mailmessage.To
                    Exit Function
                Next
            End If
            GetMailaddressFromOutlookMailItem = String.Empty

        Catch ex As Exception
            GetMailaddressFromOutlookMailItem = String.Empty
            Exit Function
        End Try

    End Function

#Region "Optionseinstellung"
    Private Sub adxOutlookEvents_Startup(sender As Object, e As EventArgs) Handles adxOutlookEvents.Startup
        ' Runs the same global settings setup as the constructor again once Outlook raises its
        ' Startup event.
        GlobalDefs.Einstellungen()
    End Sub

    Private Sub AdxRibbonBtEinstellungen_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AdxRibbonBtEinstellungen.OnClick
        ' Options dialog, centred on its screen the same way as the Send form, shown modally and
        ' disposed right after it closes.
        Dim einstellungenForm As New Einstellungen(ImageListeIcon)
        Dim monitor As Rectangle = System.Windows.Forms.Screen.GetBounds(einstellungenForm)
        With einstellungenForm
            .MaximizeBox = False
            .MinimizeBox = False
            .Left = ((monitor.Width - .Width) / 2)
            .Top = ((monitor.Height - .Height) / 2)
            .FormBorderStyle = FormBorderStyle.Fixed3D
            .ShowDialog()
            .Dispose()
        End With

    End Sub

    Private Sub AdxRibbonbtLizenz_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)

    End Sub

    Private Sub AdxRibbonBtInfo_OnClick(ByVal sender As System.Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)

    End Sub
#End Region


#Region "SMS"
    Private Sub AdxRibbonBtSMS_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonBtSMS.OnClick
        ' The SMS form is shown modally; the handler returns only after it closes.
        Dim SMSSendForm As New SmsSendForm(ImageListeIcon)
        SMSSendForm.ShowDialog()
    End Sub
#End Region
    Private Sub AdxRibbonBtHelp_OnClick(sender As System.Object, control As AddinExpress.MSO.IRibbonControl, pressed As Boolean) Handles AdxRibbonHilfe.OnClick
        ' Help button; all of the work happens in HilfeDateiaufrufen.
        HilfeDateiaufrufen()
    End Sub
End Class
