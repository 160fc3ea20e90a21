' Lists the XML macro files in the workspace's Macros folder, showing each file's name, the Type
' read from its Settings element and its creation time. Selecting a row stores its full path in
' ResultPath. The OK button or a double-click then ends the dialog with DialogResult.OK, but only
' once a path is set, so the caller reads ResultPath after an OK result.
Imports System.IO
Imports System.Xml

Public Class fOpenDialog

    Friend ResultPath As String = ""

    Private Sub fOpenDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim item As String
        Dim file As System.IO.FileInfo
        ' gWorkspace is joined without a separator, so it must already end with one.
        Dim files() As String = IO.Directory.GetFiles(gWorkspace & "Macros")
        For Each item In files

            If item.ToLower.EndsWith(".xml") Then
                file = New IO.FileInfo(item)

                Dim sText(2) As String
                sText(0) = IO.Path.GetFileName(item)
                sText(1) = GetFileType(item)
                sText(2) = Format(file.CreationTime, "G")

                ' Files whose Type is missing or unreadable are left out, while a file with an
                ' empty Type is still listed.
                If Not sText(1) Is Nothing Then
                    ListView1.Items.Add(New ListViewItem(sText))
                End If
            End If

        Next

        If ListView1.Items.Count > 0 Then
            Label2.Visible = False
        End If
    End Sub

    Private Function GetFileType(ByVal sPath As String) As String
        Dim tval As String = Nothing

        ' A file that cannot be read as XML gives Nothing, as one without a Type does.
        Try
            Dim XMLDoc As XDocument = XDocument.Load(sPath)
            Dim XMLRoot As XElement = XMLDoc.Root
            ' Value gives the text of the first matching Type, or Nothing when there is none.
            tval = XMLRoot.Elements("Settings").Elements("Type").Value()
        Catch ex As Exception

        End Try
        Return tval
    End Function

    Private Sub ListView1_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        If e.IsSelected Then
            TextBox1.Text = e.Item.Text
            ResultPath = gWorkspace & "Macros\" & e.Item.Text
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.ResultPath.Length > 0 Then
            ' Leaving DialogResult unset keeps a modal dialog open while nothing is selected.
            Me.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Sub ListView1_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDoubleClick
        If Me.ResultPath <> "" Then
            Button1.PerformClick()
        End If
    End Sub

End Class
