''' <summary>
''' Holds a display name paired with an ItemType value.
''' </summary>
Public Class ItemDetails

    Public Name As String
    Public pType As ItemType

    Sub New(ByVal Name As String, ByVal pType As ItemType)
        Me.pType = pType
        Me.Name = Name
    End Sub

End Class
