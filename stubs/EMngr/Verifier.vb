' Stand-in for EMngr, the maker's licence manager, which is not in this repository and no registry
' serves. It stands in for a licence check, so it always refuses: VerifyLic is False and LicMode
' stays empty, whatever the path, file, setting or date.
Public Class Verifier
    Public LicMode As String = ""

    Public Function VerifyLic(ByVal Path As String) As Boolean
        Return False
    End Function
End Class
