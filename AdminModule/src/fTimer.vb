''' <summary>
''' Form for picking a time in milliseconds on a track bar, with a label kept in step with the bar's
''' value. Save closes and keeps the chosen value, while Close sets the bar back to 1 first.
''' </summary>
Public Class fTimer

#Region " Window Control Code "

    Private Sub cTimer_Load(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles MyBase.Load

        lbTime.Text = TrackBar1.Value & " milliseconds"
        lbTime.Refresh()
    End Sub

    Public Sub LoadTime(ByVal Milliseconds As Long)

        ' The Long is narrowed to the Integer Value, and a number outside the bar's Minimum to
        ' Maximum range makes TrackBar throw.
        TrackBar1.Value = Milliseconds
        lbTime.Text = TrackBar1.Value & " milliseconds"

    End Sub
#End Region


    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, _
                            ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        lbTime.Text = TrackBar1.Value & " milliseconds"
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles cmdClose.Click
        TrackBar1.Value = 1
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles cmdSave.Click
        Me.Close()
    End Sub

End Class
