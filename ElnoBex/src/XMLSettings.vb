''' <summary>
''' The players-card spec that PlayersClubCard.GetSpec reads from row 0 of the Spec table in
''' player.spec.xml: Type ("Fixed"), Fixed ranges "start:end|...", Separators and TargetFields
''' "TAG:Label|...".
''' </summary>
Public Class XMLSettings
    Public Type As String
    Public Fixed As String
    Public Separators As String
    Public TargetFields As String

    Public Sub New()

    End Sub
End Class
