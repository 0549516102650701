Imports System.IO
Imports System.Net
Imports System.Xml.Linq

Namespace Global.ZalbefenAutoUpdater.ZalbefenAutoUpdate

    ''' <summary>
    ''' Prüft an Hand eines Manifests, ob eine neuere Version vorliegt, lädt das Installationsprogramm
    ''' herunter und startet es. Das Manifest ist ein kleines XML:
    ''' &lt;Update&gt;&lt;Version&gt;1.6.0.0&lt;/Version&gt;&lt;Url&gt;https://.../Setup.exe&lt;/Url&gt;&lt;/Update&gt;
    ''' </summary>
    Public Class UpdateManager

        Public Enum InstallMode
            Normal = 0
        End Enum

        Private ReadOnly _InstallierteVersion As Version
        Private ReadOnly _ManifestUrl As String
        Private _DownloadUrl As String

        Public Sub New(InstallierteVersion As Version, ManifestUrl As String)
            _InstallierteVersion = InstallierteVersion
            _ManifestUrl = ManifestUrl
        End Sub

        ''' <summary>Version laut Manifest; Nothing, solange UpdateExists nicht gelesen hat.</summary>
        Public Property UpdateVersion As Version

        ''' <summary>Das Installationsprogramm nach dem Herunterladen gleich starten.</summary>
        Public Property UpdatestartAfterDownload As Boolean

        ''' <summary>
        ''' Liest das Manifest; True, wenn seine Version neuer ist als die installierte. Ist das
        ''' Manifest nicht erreichbar oder nicht lesbar, oder nennt ein über https gelesenes Manifest ein
        ''' Installationsprogramm ohne https, wird das protokolliert und es gibt False.
        ''' </summary>
        Public ReadOnly Property UpdateExists As Boolean
            Get
                Try
                    Dim Manifest As XElement
                    Using Client As New WebClient
                        Manifest = XElement.Parse(Client.DownloadString(_ManifestUrl))
                    End Using
                    UpdateVersion = Version.Parse(Manifest.Element("Version").Value.Trim)
                    _DownloadUrl = Manifest.Element("Url").Value.Trim
                    If New Uri(_ManifestUrl).Scheme = Uri.UriSchemeHttps AndAlso New Uri(_DownloadUrl).Scheme <> Uri.UriSchemeHttps Then
                        Throw New WebException("Installationsprogramm nicht über https: " & _DownloadUrl)
                    End If
                    Return UpdateVersion > _InstallierteVersion
                Catch ex As Exception
                    tools.log.Logschreiben("Updateprüfung nicht möglich: " & _ManifestUrl & " " & ex.Message)
                    Return False
                End Try
            End Get
        End Property

        ''' <summary>
        ''' Lädt das Installationsprogramm in den Temp-Ordner und gibt den Dateipfad zurück.
        ''' Asynchron True kehrt sofort zurück: die Datei erscheint erst, wenn sie vollständig ist, und
        ''' wird dann mit UpdatestartAfterDownload gleich gestartet.
        ''' </summary>
        Public Function DownloadUpdate(Asynchron As Boolean) As String
            Dim Datei As String = Path.Combine(Path.GetTempPath, Path.GetFileName(New Uri(_DownloadUrl).LocalPath))
            Dim Laden As Action = Sub()
                                      Using Client As New WebClient
                                          Client.DownloadFile(_DownloadUrl, Datei & ".download")
                                      End Using
                                      If File.Exists(Datei) Then File.Delete(Datei)
                                      File.Move(Datei & ".download", Datei)
                                  End Sub
            If Asynchron Then
                Threading.Tasks.Task.Run(Laden).ContinueWith(
                    Sub(t)
                        If t.IsFaulted Then
                            tools.log.Logschreiben("Download fehlgeschlagen: " & _DownloadUrl & " " & t.Exception.InnerException.Message)
                        ElseIf UpdatestartAfterDownload Then
                            InstallUpdateAndClose(Datei, False, InstallMode.Normal)
                        End If
                    End Sub)
            Else
                Laden()
            End If
            Return Datei
        End Function

        ''' <summary>
        ''' Startet das Installationsprogramm; mit WartenBisBeendet erst zurück, wenn es beendet ist.
        ''' Das Schließen des Hostprogramms bleibt dem Aufrufer.
        ''' </summary>
        Public Sub InstallUpdateAndClose(Datei As String, WartenBisBeendet As Boolean, Modus As InstallMode)
            tools.log.Logschreiben("Starte Installation " & Datei & " (" & Modus.ToString & ")")
            Dim Installation As Process = Process.Start(Datei)
            If WartenBisBeendet AndAlso Installation IsNot Nothing Then Installation.WaitForExit()
        End Sub

    End Class

End Namespace
