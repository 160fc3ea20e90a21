Public Class fMaxLen

    Private Sub scNum_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles scNum.Scroll
        ' A value of zero means no limit and shows as "Infinite". Value still holds the old
        ' position during Scroll, so the new one is read from e.NewValue.
        If e.NewValue < 1 Then
            txMax.Text = "Infinite"
        Else
            txMax.Text = e.NewValue
        End If
    End Sub

    Private Sub cMaxLen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Repeats the scroll mapping so the box is filled before any scroll.
        If scNum.Value < 1 Then
            txMax.Text = "Infinite"
        Else
            txMax.Text = scNum.Value
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
