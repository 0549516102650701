Imports tools

''' <summary>
''' Aktiviert den angemeldeten Windows-Benutzer auf diesem Computer beim Lizenzserver. Das Ergebnis
''' steht nach dem Konstruktor in b: True, wenn der Server die Aktivierung bestätigt (oder sie schon
''' bestand) und die Aktivierungsdatei geschrieben wurde; sonst False, und der Aufrufer öffnet die
''' Lizenzeingabe.
''' </summary>
Public Class Aktivierung

    ''' <summary>
    ''' Read by the caller once New has returned. It holds the return value of Aktivieren and is the
    ''' only result the class exposes.
    ''' </summary>
    Public b As Boolean = False

    Public Sub New(ImageList As ImageList, KontoName As String, Passwort As String)

        Lizenztool.InitializeDLL("LICENSE_KEY_PLACEHOLDER")
        ' The log path must be set before Aktivieren runs. Otherwise its Logschreiben calls,
        ' including those in Meldung, would not go to AppPathLog.
        log.LogPfadFestlegen(AppPathLog)

        ' Es gibt kein Formular, die Bildliste wird nicht gebraucht.
        b = Aktivieren(KontoName, Passwort)

    End Sub

    Private Function Aktivieren(KontoName As String, Passwort As String) As Boolean

        ' The account name and password go into HttpUebertragung, and AppPathLog is passed on for
        ' its own logging.
        Dim Http As New HttpUebertragung(AppPathLog, KontoName, Passwort)
        Dim Antwort As Integer

        ' Any exception from the server call, such as an unreadable answer, ends the activation
        ' here with a message box and False. The Select below therefore only ever sees a numeric
        ' code.
        Try
            Antwort = Http.Aktivierung()
        Catch ex As Exception
            log.Logschreiben("Aktivierung: ungültige Antwort vom Lizenzserver. " & ex.Message)
            MsgBox("Aktivierung nicht möglich. Ungültige Antwort vom Lizenzserver.", MsgBoxStyle.Information, "Aktivierung fehlgeschlagen")
            Return False
        End Try

        ' Select Case takes the first matching case. Only Ok and BereitsAktiviert lead to True.
        ' Every other code goes through Meldung and then falls through to the final Return False.
        Select Case Antwort
            Case IniEnums.eAktivierungsResponse.Ok, IniEnums.eAktivierungsResponse.BereitsAktiviert

                ' The assignments below fill the record in LizenzdateiAktivierung with the
                ' account, the Windows user, the computer name and the licence type.
                Dim IniUsr As New IniLicUsr(LizenzdateiAktivierung, AppPathLog)
                IniUsr.KontoName = KontoName
                IniUsr.Username = Environment.UserName
                IniUsr.Computername = Environment.MachineName
                ' This is a second request on the same HttpUebertragung instance, and its value is
                ' stored as text.
                IniUsr.Lizenztyp = Http.GetAccountTyp().ToString

                log.Logschreiben("Aktivierung erfolgreich. Konto: " & KontoName & " Benutzer: " & Environment.MachineName & "\" & Environment.UserName & " Antwort: " & Antwort)
                Return True

            Case IniEnums.eAktivierungsResponse.KeineFreieLizenzen
                Meldung(Antwort, "Keine freie Lizenz vorhanden." & vbNewLine & "Bitte eine weitere Lizenz erwerben und eintragen.")

            Case IniEnums.eAktivierungsResponse.AccountNichtVorhanden
                Meldung(Antwort, "Das Kundenkonto " & KontoName & " ist nicht vorhanden." & vbNewLine & "Bitte Kundenkonto prüfen.")

            Case IniEnums.eAktivierungsResponse.AnmeldeDatenNichtKorrekt
                Meldung(Antwort, "Die Anmeldedaten des Kundenkontos sind nicht korrekt.")

            Case IniEnums.eAktivierungsResponse.AktivierungFehlgeschlagen
                Meldung(Antwort, "Die Aktivierung ist fehlgeschlagen. Bitte in einigen Minuten erneut probieren.")

            ' Codes -2 to -5 inclusive count as the server being unreachable. For example, -3
            ' produces the message ending in "(-3)". The range only applies to codes that none of
            ' the named cases above have matched.
            Case -5 To -2
                Meldung(Antwort, "Der Lizenzserver ist nicht erreichbar (" & Antwort & ")." & vbNewLine & "Internetverbindung vorhanden?")

            ' Any other code is shown as a plain number in the message.
            Case Else
                Meldung(Antwort, "Aktivierung nicht möglich. Antwort des Lizenzservers: " & Antwort)

        End Select

        Return False

    End Function

    ''' <summary>
    ''' The message texts contain vbNewLine, so the log entry flattens them to one line. The message
    ''' box still shows the multi-line original.
    ''' </summary>
    Private Sub Meldung(Antwort As Integer, Text As String)
        log.Logschreiben("Aktivierung fehlgeschlagen. Antwort: " & Antwort & " " & Text.Replace(vbNewLine, " "))
        MsgBox(Text, MsgBoxStyle.Information, "Aktivierung fehlgeschlagen")
    End Sub

End Class
