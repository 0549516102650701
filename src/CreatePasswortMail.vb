Imports Outlook = Microsoft.Office.Interop.Outlook
Imports tools

''' <summary>
''' Schreibt die Schlüssel-Info-Mail (Schlüssel, Empfänger, Betreff, Mail-Id, Datum) in den
''' Posteingang des Absenders. Abgelegt ist True, wenn die Mail dort abgelegt wurde.
''' </summary>
Public Class CreatePasswortMail

    ''' <summary>True, wenn die Schlüssel-Mail im Posteingang liegt.</summary>
    Public Abgelegt As Boolean = False

    Sub New(Empfaenger As String, Betreff As String, Absender As String, MailId As String, Passwort As String, LogPfad As String)
        log.LogPfadFestlegen(LogPfad)
        Try
            Dim App As Outlook._Application = AddinModule.CurrentInstance.OutlookApp
            Dim Mail As Outlook._MailItem = CType(App.CreateItem(Outlook.OlItemType.olMailItem), Outlook._MailItem)

            Mail.Subject = "Schlüssel zu: " & Betreff
            Mail.HTMLBody = ReplaceTemplateVariablenSMS(If(My.Resources.MailbodyPassworthtml, ""), Passwort, Date.Now, MailId, Absender, Empfaenger)
            Mail.SenderEmailAddress = Absender

            Dim Posteingang As Outlook.MAPIFolder = App.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox)
            Dim Verschoben As Object = Mail.Move(Posteingang)

            Abgelegt = Verschoben IsNot Nothing
            If Not Abgelegt Then log.Logschreiben("Schlüssel-Mail wurde nicht in den Posteingang verschoben.")

        Catch ex As System.Exception
            Abgelegt = False
            log.Logschreiben("Fehler beim Ablegen der Schlüssel-Mail im Posteingang: " & ex.Message)
        End Try
    End Sub

End Class
