''' <summary>
''' Baut die Texte zum Schlüsselversand aus den Vorlagen der Ressourcen.
''' </summary>
Public Class BuildBodies

    Private _Empfaenger As String
    Private _Schluessel As String
    Private _Datum As Date

    ''' <param name="Datum">Zeitpunkt als Text (DateTime.Now.ToString); ist er nicht lesbar, gilt
    ''' die aktuelle Zeit.</param>
    Sub New(Betreff As String, Empfaenger As String, Schluessel As String, Datum As String)
        _Empfaenger = Empfaenger
        _Schluessel = Schluessel
        If Not Date.TryParse(Datum, _Datum) Then _Datum = Date.Now
    End Sub

    ''' <summary>
    ''' SMS-Text aus der Vorlage SmsBody mit Datum, Schlüssel und Empfänger. Eine Mail-Id ist hier
    ''' nicht bekannt, [Mailid] bleibt leer.
    ''' </summary>
    Public Function GetSmsBodyPlain() As String
        Return ReplaceTemplateVariablenSMS(If(My.Resources.SmsBody, ""), _Schluessel, _Datum, "", "", _Empfaenger)
    End Function

End Class
