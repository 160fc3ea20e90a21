''' <summary>
''' Shows the registration server's address (TheServerAddr); OK sets it and writes it as line 1 of
''' rs.ini beside the program, where Form1 reads it on start. Cancel changes nothing.
''' </summary>
Public Class SetAddr

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        txtServerAddr.Text = TheServerAddr
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim objWriter As System.IO.StreamWriter

        TheServerAddr = txtServerAddr.Text
        objWriter = New System.IO.StreamWriter(Application.StartupPath & "\rs.ini")
        objWriter.WriteLine(TheServerAddr)
        objWriter.Close()

        Me.DialogResult = DialogResult.OK
    End Sub

End Class
