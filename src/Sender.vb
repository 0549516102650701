Imports System.IO
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports tools

''' <summary>
''' Wandelt die gerade geschriebene Mail (GlobalDefs._mailmessage) in ein mit dem Schlüssel
''' geschütztes PDF und sendet es über Outlook an den einen Empfänger.
''' </summary>
Public Class Sender

    Public Enum SendMode
        ''' <summary>Komplette E-Mail in PDF wandeln und mit Passwort schützen</summary>
        Complete
        ''' <summary>Nur angehängte Dateien mit Passwort schützen</summary>
        OnlyAttachments
    End Enum

    Private _Passwort As String
    Private _MailId As String
    Private _LogPfad As String
    Private _Modus As SendMode
    Private _Empfaenger As String
    Private _SenderAdresse As String
    Private _Betreff As String

    ' Seitenaufbau in Punkt und Zustand beim Schreiben des PDF
    Private Const Rand As Double = 50
    Private Dokument As PdfDocument
    Private Seite As PdfPage
    Private Gfx As XGraphics
    Private PosY As Double

    ''' <summary>
    ''' False: PDF und Mail tragen den Demo-Hinweis (template_demo_txt).
    ''' </summary>
    Public Property ProduktLizenziert As Boolean

    Sub New(Passwort As String, MailId As String, LogPfad As String, Modus As SendMode, Empfaenger As String, SenderAdresse As String, Betreff As String)
        log.LogPfadFestlegen(LogPfad)
        _Passwort = Passwort
        _MailId = MailId
        _LogPfad = LogPfad
        _Modus = Modus
        _Empfaenger = Empfaenger
        _SenderAdresse = SenderAdresse
        _Betreff = Betreff
    End Sub

    ''' <summary>
    ''' Complete: ein PDF aus Kopf (Absender, Empfänger, Betreff, Datum, Mail-Id) und Text der Mail,
    ''' die Anhänge eingebettet; die neue Mail bekommt den Text der Vorlage Mailbodyhtml.
    ''' OnlyAttachments: ein PDF, das die Anhänge eingebettet enthält und auflistet; die neue Mail
    ''' behält den Text der Original-Mail. True, wenn gesendet; jeder Fehler wird protokolliert.
    ''' </summary>
    Public Function BuildAndSendPdf() As Boolean
        Try
            Dim Datum As Date = Date.Now
            Dim PdfPfad As String = AppPathTemp & "SichereNachricht_" & _MailId & ".pdf"
            PdfErstellen(PdfPfad, Datum)

            Dim Mail As Outlook._MailItem = AddinModule.CurrentInstance.OutlookApp.CreateItem(Outlook.OlItemType.olMailItem)
            Mail.To = _Empfaenger
            Mail.Subject = _Betreff
            Dim Hinweis As String = If(ProduktLizenziert, "", vbCrLf & vbCrLf & DemoHinweis(Datum))
            If _Modus = SendMode.Complete Then
                Mail.HTMLBody = ReplaceTemplateVariablen(My.Resources.Mailbodyhtml, Datum, _MailId, _SenderAdresse, _Empfaenger).Replace("</body>", "<p>" & Hinweis & "</p></body>")
            Else
                Mail.Body = _mailmessage.Body & Hinweis
            End If
            Mail.Attachments.Add(PdfPfad)
            Mail.Send()

            log.Logschreiben("Sichere Mail gesendet an " & _Empfaenger & " (Mail-Id " & _MailId & ", " & _Modus.ToString & ")")
            Return True
        Catch ex As System.Exception
            log.Logschreiben("Fehler beim Erstellen oder Senden der sicheren Mail: " & ex.Message)
            Return False
        End Try
    End Function

    Private Sub PdfErstellen(PdfPfad As String, Datum As Date)
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then
            PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfSharp.Snippets.Font.FailsafeFontResolver()
        End If
        Dim FontTitel As New XFont("Arial", 16, XFontStyleEx.Bold)
        Dim FontText As New XFont("Arial", 10, XFontStyleEx.Regular)

        Dokument = New PdfDocument()
        NeueSeite()
        TextSchreiben(If(_Modus = SendMode.Complete, "Sichere Nachricht", "Gesicherte Dateien"), FontTitel)
        If Not ProduktLizenziert Then TextSchreiben(DemoHinweis(Datum), FontText)
        TextSchreiben("Von: " & _SenderAdresse & vbLf & "An: " & _Empfaenger & vbLf & "Betreff: " & _Betreff & vbLf &
                      "Datum: " & Datum.ToString & vbLf & "Mail-Id: " & _MailId & vbLf, FontText)
        If _Modus = SendMode.Complete Then TextSchreiben(_mailmessage.Body & vbLf, FontText)

        ' Die Anhänge werden in Temp gespeichert, eingebettet und aufgelistet.
        If _mailmessage.Attachments.Count > 0 Then TextSchreiben("Eingebettete Dateien:", FontText)
        For Each Anhang As Outlook.Attachment In _mailmessage.Attachments
            Dim Kopie As String = AppPathTemp & _MailId & "_" & Anhang.FileName
            Anhang.SaveAsFile(Kopie)
            TextSchreiben("- " & Anhang.FileName, FontText)
            Dokument.AddEmbeddedFile(Anhang.FileName, New MemoryStream(File.ReadAllBytes(Kopie)))
            File.Delete(Kopie)
        Next
        Gfx.Dispose()

        ' Der Schlüssel öffnet das PDF; ist der Masterschlüssel in Gebrauch, ist er das
        ' Besitzer-Kennwort und öffnet es ebenso.
        Dim Ini As New IniSettings(AppIniSettings, _LogPfad)
        Dokument.SecuritySettings.UserPassword = _Passwort
        Dokument.SecuritySettings.OwnerPassword = If(Ini.MasterPasswordUsed AndAlso Ini.MasterPassword <> "", Ini.MasterPassword, _Passwort)
        Dokument.Save(PdfPfad)
    End Sub

    Private Function DemoHinweis(Datum As Date) As String
        Return ReplaceTemplateVariablen(My.Resources.template_demo_txt, Datum, _MailId, _SenderAdresse, _Empfaenger)
    End Function

    Private Sub NeueSeite()
        If Gfx IsNot Nothing Then Gfx.Dispose()
        Seite = Dokument.AddPage()
        Gfx = XGraphics.FromPdfPage(Seite)
        PosY = Rand
    End Sub

    ''' <summary>
    ''' Schreibt Text, an Leerzeichen auf die Seitenbreite umbrochen; reicht die Seite nicht, geht es
    ''' auf einer neuen weiter.
    ''' </summary>
    Private Sub TextSchreiben(Text As String, Font As XFont)
        Dim Breite As Double = Seite.Width.Point - 2 * Rand
        Dim Hoehe As Double = Font.GetHeight() * 1.3
        For Each Absatz As String In If(Text, "").Replace(vbCr, "").Split(CChar(vbLf))
            Dim Zeile As String = ""
            For Each Wort As String In Absatz.Split(" "c)
                If Zeile <> "" AndAlso Gfx.MeasureString(Zeile & " " & Wort, Font).Width > Breite Then
                    ZeileSchreiben(Zeile, Font, Hoehe)
                    Zeile = Wort
                Else
                    Zeile = If(Zeile = "", Wort, Zeile & " " & Wort)
                End If
            Next
            ZeileSchreiben(Zeile, Font, Hoehe)
        Next
    End Sub

    Private Sub ZeileSchreiben(Zeile As String, Font As XFont, Hoehe As Double)
        If PosY + Hoehe > Seite.Height.Point - Rand Then NeueSeite()
        Gfx.DrawString(Zeile, Font, XBrushes.Black, New XRect(Rand, PosY, Seite.Width.Point - 2 * Rand, Hoehe), XStringFormats.TopLeft)
        PosY += Hoehe
    End Sub

End Class
