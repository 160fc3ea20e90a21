Namespace RentaRex
''' <summary>
''' Sends the swipe log, the spooler's database file (the Data Source of mDB.gDBConnection), to an
''' FTP server with the framework's FTP client; the result or the error is shown in lblStatus.
''' </summary>
Public Class fFTPSend

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Try
            Dim csb As New System.Data.Common.DbConnectionStringBuilder
            csb.ConnectionString = mDB.gDBConnection
            Dim sFile As String = CStr(csb("Data Source"))
            Dim bData As Byte() = IO.File.ReadAllBytes(sFile)

            Dim ftp As Net.FtpWebRequest = CType(Net.WebRequest.Create("ftp://" & txtServer.Text & "/" & IO.Path.GetFileName(sFile.Replace("\", "/"))), Net.FtpWebRequest)
            ftp.Method = Net.WebRequestMethods.Ftp.UploadFile
            ftp.Credentials = New Net.NetworkCredential(txtUser.Text, txtPassword.Text)
            ftp.UseBinary = True
            Using s As IO.Stream = ftp.GetRequestStream()
                s.Write(bData, 0, bData.Length)
            End Using
            Using r As Net.FtpWebResponse = CType(ftp.GetResponse(), Net.FtpWebResponse)
                lblStatus.Text = "Swipe log sent: " & r.StatusDescription
            End Using
        Catch ex As Exception
            lblStatus.Text = "Not sent: " & ex.Message
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
End Namespace
