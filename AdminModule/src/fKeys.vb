''' <summary>
''' Text entry for a key element: the key typed with Shift, Ctrl or Alt, a static text, or a date
''' format. OK leaves CloseFlag empty and sets mMain.IsThisASave; Cancel marks CloseFlag and clears
''' IsThisASave. Without AllowSpecial only letters and digits can be typed.
''' </summary>
Public Class fKeys

    Public AllowSpecial As Boolean = True

    Private Sub txMax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txMax.KeyPress
        If Not AllowSpecial And Not Char.IsLetterOrDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        CloseFlag.Text = ""
        mMain.IsThisASave = True
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        CloseFlag.Text = "Cancel"
        mMain.IsThisASave = False
        Me.Close()
    End Sub

End Class
