Imports System.Security.Cryptography

''' <summary>
''' Makes a new random key at each call, long enough for the 6-character rule of Send.
''' </summary>
Public Class RandomPassword

    Private Const Zeichen As String = "ABCDEFGHJKLMNPQRSTUVWXYZabcdefghijkmnpqrstuvwxyz23456789"
    Private Const Laenge As Integer = 10

    Public Function Generate() As String
        Dim Zufall(Laenge - 1) As Byte
        Using rng As New RNGCryptoServiceProvider
            rng.GetBytes(Zufall)
        End Using
        Return New String(Zufall.Select(Function(b) Zeichen(b Mod Zeichen.Length)).ToArray)
    End Function

End Class
