Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.tools

    ''' <summary>
    ''' INI-Dateien, Verschlüsselung und Prüfungen, die alle Programmteile verwenden.
    ''' </summary>
    Public Module tool

        ' Schlüssel für Crypt und DeCrypt: Lizenzdateien und der Lizenzserver verwenden denselben.
        Private ReadOnly Kodierung As New UTF8Encoding(False)
        Private ReadOnly CryptSchluessel As Byte() = SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes("Safesender.tools.Crypt"))

        ''' <summary>
        ''' Liest den Wert zu Schluessel aus [Sektion] einer INI-Datei; fehlt Datei, Sektion oder
        ''' Schlüssel, kommt Standard zurück.
        ''' </summary>
        Public Function INI_Read(Sektion As String, Schluessel As String, Standard As String, Datei As String) As String
            If Not File.Exists(Datei) Then Return Standard
            Dim InSektion As Boolean = False
            For Each Zeile As String In File.ReadAllLines(Datei, Kodierung)
                Dim z As String = Zeile.Trim
                If z.StartsWith("[") AndAlso z.EndsWith("]") Then
                    InSektion = String.Equals(z.Substring(1, z.Length - 2).Trim, Sektion, StringComparison.OrdinalIgnoreCase)
                ElseIf InSektion AndAlso z.Contains("=") Then
                    If String.Equals(z.Substring(0, z.IndexOf("=")).Trim, Schluessel, StringComparison.OrdinalIgnoreCase) Then
                        Return z.Substring(z.IndexOf("=") + 1).Trim
                    End If
                End If
            Next
            Return Standard
        End Function

        ''' <summary>
        ''' Schreibt Schluessel=Wert in [Sektion]; Datei und Sektion werden angelegt, wenn sie fehlen.
        ''' Gibt leer zurück, wenn geschrieben, sonst den Fehlertext.
        ''' </summary>
        Public Function INI_Write(Sektion As String, Schluessel As String, Wert As String, Datei As String) As String
            Try
                Dim Zeilen As New List(Of String)
                If File.Exists(Datei) Then Zeilen.AddRange(File.ReadAllLines(Datei, Kodierung))
                Dim SektionsZeile As Integer = -1
                Dim EndeSektion As Integer = Zeilen.Count
                For i As Integer = 0 To Zeilen.Count - 1
                    Dim z As String = Zeilen(i).Trim
                    If z.StartsWith("[") AndAlso z.EndsWith("]") Then
                        If SektionsZeile >= 0 Then EndeSektion = i : Exit For
                        If String.Equals(z.Substring(1, z.Length - 2).Trim, Sektion, StringComparison.OrdinalIgnoreCase) Then SektionsZeile = i
                    ElseIf SektionsZeile >= 0 AndAlso z.Contains("=") AndAlso
                           String.Equals(z.Substring(0, z.IndexOf("=")).Trim, Schluessel, StringComparison.OrdinalIgnoreCase) Then
                        Zeilen(i) = Schluessel & "=" & Wert
                        File.WriteAllLines(Datei, Zeilen, Kodierung)
                        Return String.Empty
                    End If
                Next
                If SektionsZeile < 0 Then
                    Zeilen.Add("[" & Sektion & "]")
                    EndeSektion = Zeilen.Count
                End If
                Zeilen.Insert(EndeSektion, Schluessel & "=" & Wert)
                File.WriteAllLines(Datei, Zeilen, Kodierung)
                Return String.Empty
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function

        ''' <summary>
        ''' Verschlüsselt Text mit AES; das Ergebnis ist URL-tauglicher Text (Base64 mit - und _).
        ''' </summary>
        Public Function Crypt(Text As String) As String
            Using Aes As Aes = Aes.Create()
                Aes.Key = CryptSchluessel
                Aes.GenerateIV()
                Dim Klar As Byte() = Encoding.UTF8.GetBytes(If(Text, String.Empty))
                Dim Geheim As Byte() = Aes.CreateEncryptor().TransformFinalBlock(Klar, 0, Klar.Length)
                Dim Alles As Byte() = Aes.IV.Concat(Geheim).ToArray
                Return Convert.ToBase64String(Alles).TrimEnd("="c).Replace("+"c, "-"c).Replace("/"c, "_"c)
            End Using
        End Function

        ''' <summary>
        ''' Kehrt Crypt um. Leerer Text ergibt leeren Text; was nicht von Crypt stammt, wirft eine Ausnahme.
        ''' </summary>
        Public Function DeCrypt(Text As String) As String
            Text = If(Text, String.Empty).Trim
            If Text = String.Empty Then Return String.Empty
            Dim b64 As String = Text.Replace("-"c, "+"c).Replace("_"c, "/"c)
            b64 = b64.PadRight(b64.Length + (4 - b64.Length Mod 4) Mod 4, "="c)
            Dim Alles As Byte() = Convert.FromBase64String(b64)
            Using Aes As Aes = Aes.Create()
                Aes.Key = CryptSchluessel
                Aes.IV = Alles.Take(16).ToArray
                Return Encoding.UTF8.GetString(Aes.CreateDecryptor().TransformFinalBlock(Alles, 16, Alles.Length - 16))
            End Using
        End Function

        ''' <summary>
        ''' Verschlüsselt (True) oder entschlüsselt (False) den Text einer Datei an Ort und Stelle.
        ''' </summary>
        Public Sub Datei_verschluesseln(Datei As String, Verschluesseln As Boolean)
            Dim Text As String = File.ReadAllText(Datei, Kodierung)
            File.WriteAllText(Datei, If(Verschluesseln, Crypt(Text), DeCrypt(Text)), Kodierung)
        End Sub

        Public Function CheckEMail(Adresse As String) As Boolean
            If String.IsNullOrEmpty(Adresse) Then Return False
            Return Regex.IsMatch(Adresse, "^[^@\s;,]+@[^@\s;,]+\.[A-Za-z]{2,}$")
        End Function

        ''' <summary>True, wenn Text nur Zeichen aus Erlaubt enthält.</summary>
        Public Function nurErlaubteZeicheninString(Text As String, Erlaubt As String) As Boolean
            Return Text.All(Function(c) Erlaubt.Contains(c))
        End Function

    End Module

End Namespace
