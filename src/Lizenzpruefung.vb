Imports System.IO
Imports System.IO.Path
Imports tools

Public Class Lizenzpruefung

    ''' <summary>
    ''' End of the demo period used by IstDemoZeitraumAktiv. Date.Parse reads the day.month.year
    ''' text using the machine's current culture.
    ''' </summary>
    Private DemoLizenzEndDatum As Date = Date.Parse("30.12.2016")

    Private AccountNummer As String
    Private Passwort As String

    Private Ini As IniSettings
    Private IniLicUsr As IniLicUsr
    Private IniLicAcc As IniLicAcc

    ''' <summary>
    ''' Sets up the tools library and the global log path before any check runs.
    ''' </summary>
    Public Sub New()

        Lizenztool.InitializeDLL("YOUR_TOOLS_LICENSE_KEY")
        log.LogPfadFestlegen(AppPathLog)
        Ini = New IniSettings(AppIniSettings, AppPathLog)

    End Sub

    ''' <summary>
    ''' Each read runs the complete check, including possible server calls and message boxes.
    ''' Assigning a value has no effect.
    ''' </summary>
    Public Property LizenzStatus() As Boolean
        Get
            Return LizenzStatusMeldungen(LizenzStatusErmitteln)
        End Get
        Set(value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Returns the raw license type and re-runs the whole check on every read.
    ''' </summary>
    Public ReadOnly Property LizenzStatusMeldung() As LizenzTyp
        Get
            Return LizenzStatusErmitteln()
        End Get
    End Property

    Private Function LizenzStatusErmitteln() As LizenzTyp

        ' If only the file at the older location exists, it is copied to the current location so
        ' the following checks find it.
        If Not File.Exists(LizenzdateiAccount) Then
            If File.Exists(LizenzdateiAccountAlt) Then
                File.Copy(LizenzdateiAccountAlt, LizenzdateiAccount)
            End If
        End If

        Dim LizSta As LizenzTyp = LizenzTyp.DemoAbgelaufen

        ' And evaluates both operands. IstAktivierungVorhanden therefore always runs and may
        ' rename a mismatched activation file even when no account file exists.
        If IstAccountLizenzvorhanden() And IstAktivierungVorhanden() Then

            IniLicAcc = New IniLicAcc(LizenzdateiAccount, AppPathLog)
            IniLicUsr = New IniLicUsr(LizenzdateiAktivierung, AppPathLog)

            ' The online check runs only when due. Otherwise the user name stored in the
            ' activation file decides.
            If LizenzkontrolleAnstehend() Then

                LizSta = LizenzTyp.Unbekannt

                AccountNummer = IniLicAcc.KontoName
                Passwort = IniLicAcc.Passwort

                Dim hup As New HttpUebertragung(AppPathLog, AccountNummer, Passwort)

                ' The server type is refined. Demo and DemoAbgelaufen stay as returned. Kunde and
                ' Nfr become Kunde only when the server confirms an activation; otherwise the demo
                ' date decides. Unbekannt and Gesperrt fall back to the demo date and are logged.
                LizSta = hup.GetAccountTyp


                Select Case LizSta

                    Case LizenzTyp.Demo
                    Case LizenzTyp.DemoAbgelaufen
                    Case LizenzTyp.Kunde
                        If hup.Aktivierungvorhanden Then
                            LizSta = LizenzTyp.Kunde
                        Else
                            LizSta = IstDemoZeitraumAktiv()
                        End If
                    Case LizenzTyp.Nfr
                        If hup.Aktivierungvorhanden Then
                            LizSta = LizenzTyp.Kunde
                        Else
                            LizSta = IstDemoZeitraumAktiv()
                        End If
                    Case LizenzTyp.Unbekannt
                        LizSta = IstDemoZeitraumAktiv()
                        log.Logschreiben("Online-Lizenzprüfung fehlgeschlagen. Lizenzstatus: " & LizSta.ToString)
                    Case LizenzTyp.Gesperrt
                        LizSta = IstDemoZeitraumAktiv()
                        log.Logschreiben("Online-Lizenzprüfung fehlgeschlagen. Lizenzstatus: " & LizSta.ToString)
                End Select


            Else

                ' Without an online check, a matching Windows user name (compared
                ' case-insensitively) returns Kunde at once. A mismatch deletes the activation
                ' file, ignoring failures, and falls back to the demo date.
                If IniLicUsr.Username.ToLower = System.Environment.UserName.ToLower Then
                    Return LizenzTyp.Kunde
                Else
                    ' anderer Benutzer gefunden

                    IniLicUsr = Nothing
                    log.Logschreiben("Lizenzverstoß! UserLic.Lic enthält falsche Benutzerdaten und wird gelöscht.")
                    Try
                        File.Delete(LizenzdateiAktivierung)
                    Catch ex As Exception

                    End Try
                    LizSta = IstDemoZeitraumAktiv()

                End If

            End If

        Else
            LizSta = IstDemoZeitraumAktiv()

        End If

        Return LizSta

    End Function

    ''' <summary>
    ''' Returns Demo while now is on or before the end date (Compare &gt;= 0), and DemoAbgelaufen
    ''' after it.
    ''' </summary>
    Private Function IstDemoZeitraumAktiv() As LizenzTyp

        If Date.Compare(DemoLizenzEndDatum, Date.Now) >= 0 Then
            Return LizenzTyp.Demo
        Else
            Return LizenzTyp.DemoAbgelaufen
        End If

    End Function
    ''' <summary>
    ''' Turns the type into allow or deny. Kunde, Nfr and Demo allow use; Demo also shows a notice.
    ''' An expired demo shows a message and opens the shop page. Gesperrt shows a message. Every
    ''' other value denies silently.
    ''' </summary>
    Private Function LizenzStatusMeldungen(ByVal Status As LizenzTyp) As Boolean

        Select Case Status
            Case LizenzTyp.Kunde
                Return True
            Case LizenzTyp.Nfr
                Return True
            Case LizenzTyp.Demo
                MsgBox("DemoLizenz Safesender.de " & vbNewLine & "Versand erfolgt mit Werbehinweis", vbInformation, "Demo-Lizenz")
                Return True
            Case LizenzTyp.DemoAbgelaufen
                MsgBox("DemoLizenz Safesender.de abgelaufen. " & vbNewLine & "Bitte Lizenz erwerben. ", vbInformation, "Demo-Lizenz abgelaufen.")
                WebSeitesafesenderShop()
                Return False
            Case LizenzTyp.Gesperrt
                MsgBox("Kundenkonto Safesender gesperrt. " & vbNewLine & "Rückfragen unter 0123 45678 0 ", vbInformation, "Safsender.de gesperrt")
                Return False
            Case LizenzTyp.Unbekannt
                Return False
            Case Else
                Return False
        End Select

    End Function

    ''' <summary>
    ''' The check is due when no timestamp exists, when it is not a valid date, or when more than 24
    ''' hours have passed. Each due case resets the timestamp to now before returning True. For
    ''' example, a last check 25 hours ago yields True, and the next call within 24 hours yields
    ''' False even if the online check failed.
    ''' </summary>
    Private Function LizenzkontrolleAnstehend() As Boolean


        Dim LetzteKontrolle As String = IniLicAcc.LetzteKontrolle
        If LetzteKontrolle = String.Empty Then
            IniLicAcc.LetzteKontrolle = Date.Now.ToString
            Return True
        Else

            If IsDate(LetzteKontrolle) Then
                If Date.Now.Subtract(Date.Parse(LetzteKontrolle)).TotalHours > 24 Then
                    ' länger als 24 Std
                    IniLicAcc.LetzteKontrolle = Date.Now.ToString
                    Return True
                Else
                    Return False
                End If

            Else
                ' kein gültiges Datum
                IniLicAcc.LetzteKontrolle = Date.Now.ToString
                Return True

            End If

        End If

    End Function
    ''' <summary>
    ''' Valid only when both the user name and computer name in the activation file match the
    ''' current ones, ignoring case. On a mismatch the file is renamed so its extension becomes a
    ''' yyyyMMddHHmmss timestamp. A failed rename is logged, and False is returned in both cases.
    ''' </summary>
    Public Function IstAktivierungVorhanden() As Boolean

        If File.Exists(LizenzdateiAktivierung) Then
            IniLicUsr = New IniLicUsr(LizenzdateiAktivierung, AppPathLog)

            If IniLicUsr.Username.ToLower = System.Environment.UserName.ToLower And _
               IniLicUsr.Computername.ToLower = System.Environment.MachineName.ToLower Then
                Return True
            Else
                'Datum der Kontrolle anfügen
                IniLicUsr = Nothing
                log.Logschreiben("Aktivierungsdatei enthält falsche Daten. Lizenzverstoß!")

                log.Logschreiben("Datei " & LizenzdateiAktivierung & " wird deaktiviert ")
                Try
                    Dim NeuerPath As String = Date.Now.ToString("yyyy") &
                                              Date.Now.ToString("MM") &
                                              Date.Now.ToString("dd") &
                                               Date.Now.ToString("HH") &
                                              Date.Now.ToString("mm") &
                                              Date.Now.ToString("ss")
                    File.Move(LizenzdateiAktivierung, GetDirectoryName(LizenzdateiAktivierung) & "\" & GetFileNameWithoutExtension(LizenzdateiAktivierung) & "." & NeuerPath)
                Catch ex As Exception
                    log.Logschreiben("Fehler beim Umbenennen der Aktivierungsdatei " & LizenzdateiAktivierung)
                    Return False
                End Try

                Return False
            End If

        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' Checks only that the file exists, not its content.
    ''' </summary>
    Public Function IstAccountLizenzvorhanden() As Boolean

        'Prüfung auf Datei
        If File.Exists(LizenzdateiAccount) Then
            Return True

        Else
            Return False
        End If

    End Function

End Class
