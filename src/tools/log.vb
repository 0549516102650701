Namespace Global.tools

    ''' <summary>
    ''' Gemeinsamer Zugang zum Logschreiber Log1: der zuletzt festgelegte Pfad gilt für alle Aufrufer.
    ''' </summary>
    Public Class log

        Private Shared _Log As New Safesender.Log1(String.Empty)

        ''' <summary>Pfad ohne Datei übergeben</summary>
        Public Shared Sub LogPfadFestlegen(LogPfad As String)
            _Log = New Safesender.Log1(LogPfad)
        End Sub

        ''' <summary>Gibt leer zurück, wenn geschrieben, sonst den Fehlertext.</summary>
        Public Shared Function Logschreiben(Meldung As String) As String
            Return _Log.Logschreiben(Meldung)
        End Function

    End Class

End Namespace
