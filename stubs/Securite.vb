' Stand-in for valviRel.Tools.Securité of the maker's other library, which can't be had here.
' Crypte turns a text (the computer name) into a code for licence and update requests: the
' SHA-256 of the text in hexadecimal, which can go into a URL query as it is.
Imports System.Security.Cryptography
Imports System.Text

Namespace Global.valviRel.Tools

    Public Class Securité

        Public Function Crypte(ByVal Text As String) As String
            Using sha As SHA256 = SHA256.Create()
                Return BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(Text))).Replace("-", "")
            End Using
        End Function

    End Class

End Namespace
