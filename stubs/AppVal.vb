' Stand-in for valviRel.Tools.AppVal, the licence check of the maker's other library, which can't
' be had here. A licence check stays in force: this stand-in refuses every key.
Namespace Global.valviRel.Tools

    Public Class AppVal

        Public Function isLicenseValid(ByVal LicenseKey As String, ByVal Product As String) As Boolean
            Return False
        End Function

    End Class

End Namespace
