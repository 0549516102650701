Namespace Global.tools

    ''' <summary>
    ''' Nimmt den Entwicklerschlüssel der Werkzeugsammlung entgegen und behält ihn.
    ''' </summary>
    Public Class Lizenztool

        Private Shared _Schluessel As String = String.Empty

        Public Shared Sub InitializeDLL(Schluessel As String)
            _Schluessel = Schluessel
        End Sub

    End Class

End Namespace
