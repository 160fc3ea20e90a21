Imports XMLSettingsLib
''' <summary>
''' Main form of a web updater. Load checks the license and download support, compares the local and
''' server versions, and builds the manifest table. Button1 downloads every listed file, and Closing
''' launches entries that are flagged to run after exit.
''' </summary>
Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Chooses the server folder used by both Button1_Click and CheckVersion; only "DL Data" and
    ''' "PhotoID" map to a URL.
    ''' </summary>
    Dim gProduct As String
    ''' <summary>
    ''' Purchase code sent to every WebRegister call; an empty value is treated the same as a
    ''' missing license file.
    ''' </summary>
    Dim gPurchase As String
    ''' <summary>
    ''' Filled by getVersionServer and written to version.txt by WriteNewVersion, so CheckVersion
    ''' must have run before a download finishes.
    ''' </summary>
    Dim gServerVersion As String
    Dim gServerAddr As String
    ''' <summary>
    ''' Rebuilt by getManifestLocal as five string columns, one row per manifest entry; its
    ''' DownloadFlag column ("0", "Start", "End") drives what LoadList shows.
    ''' </summary>
    Dim dt As DataTable

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread, hence STAThread on the
    ''' entry point.
    ''' </summary>
    <System.STAThread()> Public Shared Sub Main()
        Application.Run(New frmMain)
    End Sub

    ''' <summary>
    ''' Processes manifest rows in order, downloading each file into its target folder and
    ''' optionally running or registering it. version.txt is updated only if every row succeeds.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim UpdateSourcePath As String
        Dim idx As Integer
        Dim dv As New DataView(dt)
        Dim UpdateTargetPath As String
        Dim myWebClient As New System.Net.WebClient
        Select Case gProduct
            Case "DL Data"
                UpdateSourcePath = "http://updates.example/Updates/RentaRex/"
            Case "PhotoID"
                UpdateSourcePath = "http://updates.example/Updates/PhotoID/"
        End Select
        Try
            ' The view has no sort or filter, so position idx in dv and in dt.Rows refers to the
            ' same row.
            For idx = 0 To dv.Count - 1
                ' The row is marked "Start" and the list is redrawn before the blocking download,
                ' and Refresh forces a paint because the UI thread stays busy until DownloadFile
                ' returns.
                dt.Rows(idx).Item("DownloadFlag") = "Start"
                dt.AcceptChanges()
                LoadList(dv)
                lblStatus.Text = "Downloading! Please wait.... "
                Me.Refresh()
                ' "root" keeps the first three characters of the Documents path, e.g.
                ' "C:\Users\x\Documents" gives "C:\", the drive root.
                Select Case dv(idx).Item("TargetDir")
                    Case "app"
                        UpdateTargetPath = Application.StartupPath
                    Case "root"
                        UpdateTargetPath = Mid(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), 1, 3)
                    Case "system"
                        UpdateTargetPath = Environment.GetFolderPath(Environment.SpecialFolder.System)
                End Select
                ' The file keeps its manifest name and is saved synchronously at the target path.
                myWebClient.DownloadFile(UpdateSourcePath & dv(idx).Item("Filename"), UpdateTargetPath + "\" & dv(idx).Item("Filename"))
                ' ExecuteFlag "1" runs the file now and waits for it; the value "E" is handled
                ' instead in frmMain_Closing.
                If dv(idx).Item("ExecuteFlag") = "1" Then
                    ShellandWait(UpdateTargetPath + "\" & dv(idx).Item("Filename"))
                End If
                ' RegisterFlag "1" runs regsvr32 silently on the downloaded file, with the path
                ' quoted so folders containing spaces still work.
                If dv(idx).Item("RegisterFlag") = "1" Then
                    ' Register DLL
                    ShellandWait("regsvr32", "/s """ + UpdateTargetPath + "\" & dv(idx).Item("Filename") & """")
                End If
                dt.Rows(idx).Item("DownloadFlag") = "End"
                dt.AcceptChanges()
                LoadList(dv)
                Me.Refresh()
            Next idx
            ' Reached only when the loop finishes without an exception, so after a failure the old
            ' version stays in place and the next run offers the update again.
            WriteNewVersion()
            lblStatus.Text = "Downloading Completed Successfully!"
            Button1.Visible = False
            Button2.Text = "Finished"
        Catch ex As Exception
            dt.Rows(idx).Item("DownloadFlag") = "0"
            dt.AcceptChanges()
            LoadList(dv)
            MsgBox("Error downloading from web server. Please try again later.", , "Download Error")
            lblStatus.Text = "Error downloading from web server."
            Button1.Enabled = False
            Button2.Text = "Finished"
        End Try
    End Sub

    ''' <summary>
    ''' Runs in this order: license file, then customer details, then the support check, then the
    ''' version comparison. Each failed stage disables Button1 and stops before the later ones.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim LicFile As System.IO.FileInfo
        Dim strVersionInSVR As String
        Dim objXMLSettingsManager As New XMLSettingsLib.Manager
        Dim objXMLSettings As XMLSettingsLib.Settings
        ' Read license settings
        LicFile = New System.IO.FileInfo(Application.StartupPath & "\poly.dll")
        If LicFile.Exists Then
            objXMLSettings = objXMLSettingsManager.Load(Application.StartupPath & "\poly.dll")
            gProduct = objXMLSettings.ProductName
            gPurchase = objXMLSettings.S3
            gServerAddr = objXMLSettings.ServerAddr
            If gPurchase = "" Then
                lblCustName.Text = "Unknown"
                lblExpire.Text = "Unknown"
                ListView1.Columns.Add("No Files to download!", 400, HorizontalAlignment.Left)
                lblStatus.Text = "No license was found!"
                Button1.Enabled = False
                Button2.Text = "Finished"
                Exit Sub
            End If
        Else
            lblCustName.Text = "Unknown"
            lblExpire.Text = "Unknown"
            ListView1.Columns.Add("No Files to download!", 400, HorizontalAlignment.Left)
            lblStatus.Text = "No license was found!"
            Button1.Enabled = False
            Button2.Text = "Finished"
            Exit Sub
        End If
        Me.Text = "Web Update (" & gProduct & ")"
        lblCustName.Text = getCustomerName(gPurchase)
        lblExpire.Text = getExpireDate(gPurchase)
        ' Only the strings "True" and "err7" from the service block downloading; any other reply
        ' continues to the version check.
        strVersionInSVR = CheckSupport(gPurchase)
        If strVersionInSVR = "True" Or strVersionInSVR = "err7" Then
            lblCustName.Text = "Unknown"
            lblExpire.Text = "Unknown"
            Button1.Enabled = False
            lblStatus.Text = "Your Download Support has expired!"
            Panel1.Visible = False
        Else
            lblStatus.Text = "Ready to Download Updates!"
            ' The up-to-date case is handled inside CheckVersion; only its "err" result needs
            ' handling here.
            strVersionInSVR = CheckVersion()
            If strVersionInSVR = "err" Then
                ListView1.Columns.Add("No Files to download!", 400, HorizontalAlignment.Left)
                lblStatus.Text = "Error downloading from web server."
                Button1.Enabled = False
                Button2.Text = "Finished"
            End If
        End If
        objXMLSettings = Nothing
        objXMLSettingsManager = Nothing
    End Sub


    ''' <summary>
    ''' Each of these three wrappers creates a fresh WebRegister proxy pointed at gServerAddr and
    ''' returns the service's string unchanged.
    ''' </summary>
    Private Function CheckSupport(ByVal PurchaseCode As String) As String
        Dim myservice As New WebRegister.WebRegister
        myservice.Url = gServerAddr
        CheckSupport = myservice.isExpired(PurchaseCode)
    End Function

    Private Function getCustomerName(ByVal PurchaseCode As String) As String
        Dim myservice As New WebRegister.WebRegister
        myservice.Url = gServerAddr
        getCustomerName = myservice.CustomerName(PurchaseCode)
    End Function
    Private Function getExpireDate(ByVal PurchaseCode As String) As String
        Dim myservice As New WebRegister.WebRegister
        myservice.Url = gServerAddr
        getExpireDate = myservice.GetExpiration(PurchaseCode)
    End Function

    ''' <summary>
    ''' Saves the server version file as version_s.txt and compares its first line with the first
    ''' line of the local version.txt. When they differ, it fetches manifest.txt, builds dt and
    ''' fills the list. The return is "ok" unless a read or download failed, in which case it is
    ''' "err".
    ''' </summary>
    Private Function CheckVersion() As String
        Dim ServerVer As String
        Dim myWebClient As New System.Net.WebClient
        Dim UpdateSourceManifest As String
        Dim UpdateSourceVersion As String
        Dim LocalVer As String
        Dim manifest As String
        Select Case gProduct
            Case "DL Data"
                UpdateSourceVersion = "http://updates.example/Updates/RentaRex/version.txt"
                UpdateSourceManifest = "http://updates.example/Updates/RentaRex/manifest.txt"
            Case "PhotoID"
                UpdateSourceVersion = "http://updates.example/Updates/PhotoID/version.txt"
                UpdateSourceManifest = "http://updates.example/Updates/PhotoID/manifest.txt"
        End Select
        CheckVersion = "ok"
        Try
            myWebClient.DownloadFile(UpdateSourceVersion, Application.StartupPath + "\version_s.txt")
            LocalVer = getVersionLocal()
            ServerVer = getVersionServer()
            If LocalVer = "err" Or ServerVer = "err" Then
                MsgBox("Error obtaining the version from web server.", , "Download Error")
                CheckVersion = "err"
            Else
                ' This is plain string equality, e.g. local "1.2" against server "1.3" counts as
                ' an update, and so would any other mismatch.
                If LocalVer = ServerVer Then
                    ListView1.Columns.Add("No Files to download!", 400, HorizontalAlignment.Left)
                    lblStatus.Text = "Your system appears to be up-to-date."
                    Button1.Enabled = False
                    Button2.Text = "Finished"
                Else
                    ' Get Manifest
                    myWebClient.DownloadFile(UpdateSourceManifest, Application.StartupPath + "\manifest.txt")
                    manifest = getManifestLocal()
                    If manifest = "err" Then
                        MsgBox("Error obtaining and reading the server manifest.", , "Download Error")
                        CheckVersion = "err"
                    Else
                        Dim dv As New DataView(dt)
                        LoadList(dv)
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("Error downloading from web server.", , "Download Error")
            CheckVersion = "err"
        End Try
        myWebClient.Dispose()
    End Function

    ''' <summary>
    ''' Clears and rebuilds the whole list on every call. Image 1 marks pending or in-progress files
    ''' and image 2 marks finished ones; a flag other than the three known values gives an item with
    ''' no text.
    ''' </summary>
    Private Sub LoadList(ByVal dv As DataView)
        Dim i As Integer
        ListView1.Columns.Clear()
        ListView1.Items.Clear()
        ListView1.Columns.Add("Files to download", 400, HorizontalAlignment.Left)
        For i = 0 To (dv.Count - 1)
            Dim lst As New ListViewItem()
            Select Case (dv(i).Item("DownloadFlag"))
                Case "0"
                    lst.ImageIndex = 1
                    lst.Text = dv(i).Item("Filename")
                Case "Start"
                    lst.ImageIndex = 1
                    lst.Text = dv(i).Item("Filename") & " - Downloading"
                Case "End"
                    lst.ImageIndex = 2
                    lst.Text = dv(i).Item("Filename")
            End Select
            ListView1.Items.Add(lst)
        Next i
    End Sub

    ''' <summary>
    ''' Skips three header lines, then splits each non-empty line on ";" as
    ''' path;execute;target;register. For example, "bin/app.exe;1;app;0" becomes Filename "app.exe",
    ''' ExecuteFlag "1", TargetDir "app" and RegisterFlag "0". A line with fewer than four fields
    ''' throws, and the Catch turns that into "err".
    ''' </summary>
    Private Function getManifestLocal() As String
        Dim dr As DataRow
        Dim manifest As String
        Dim lastLine As String
        Dim strline() As String
        Try
            Using objReader As New System.IO.StreamReader(Application.StartupPath + "\manifest.txt")
                ' Replaces any earlier table, so each manifest read starts from an empty set of
                ' rows.
                dt = New DataTable
                dt.Columns.Add(New DataColumn("Filename", GetType(String)))
                dt.Columns.Add(New DataColumn("ExecuteFlag", GetType(String)))
                dt.Columns.Add(New DataColumn("TargetDir", GetType(String)))
                dt.Columns.Add(New DataColumn("RegisterFlag", GetType(String)))
                dt.Columns.Add(New DataColumn("DownloadFlag", GetType(String)))
                ' Throw away first 3 lines
                manifest = objReader.ReadLine()
                manifest = objReader.ReadLine()
                manifest = objReader.ReadLine()
                Do
                    manifest = objReader.ReadLine()
                    ' Blank lines add no row; a Nothing read also ends the loop after this pass.
                    If manifest Is Nothing = True Or manifest = "" Then
                        ' Do nothing
                    Else
                        lastLine = manifest
                        strline = Split(lastLine, ";")
                        ' Add values to Datatable
                        dr = dt.NewRow()
                        ' Only the file-name part is kept, so folders given in the manifest path
                        ' never reach the local target path.
                        dr("Filename") = System.IO.Path.GetFileName(strline(0))
                        dr("ExecuteFlag") = strline(1)
                        dr("TargetDir") = strline(2)
                        dr("RegisterFlag") = strline(3)
                        dr("DownloadFlag") = "0"
                        dt.Rows.Add(dr)
                    End If
                Loop Until manifest Is Nothing
            End Using
            ' The caller only checks this value against "err", so returning the last data line
            ' simply signals success.
            getManifestLocal = lastLine
        Catch ex As Exception
            getManifestLocal = "err"
        End Try
    End Function

    ''' <summary>
    ''' Only the first line is read; the notice line written by WriteNewVersion is ignored. A
    ''' missing or unreadable file gives "err".
    ''' </summary>
    Private Function getVersionLocal() As String
        Dim sver As String
        Try
            Dim objReader As New System.IO.StreamReader(Application.StartupPath + "\version.txt")
            sver = objReader.ReadLine()
            objReader.Close()
            getVersionLocal = sver
        Catch ex As Exception
            getVersionLocal = "err"
        End Try
    End Function
    ''' <summary>
    ''' Besides returning the server version, it stores it in gServerVersion for WriteNewVersion.
    ''' </summary>
    Private Function getVersionServer() As String
        Dim sver As String
        Try
            Dim objReader As New System.IO.StreamReader(Application.StartupPath + "\version_s.txt")
            sver = objReader.ReadLine()
            objReader.Close()
            gServerVersion = sver
            getVersionServer = sver
        Catch ex As Exception
            getVersionServer = "err"
        End Try
    End Function
    ''' <summary>
    ''' Writes the server version as the first line so that the next getVersionLocal matches the
    ''' server and reports the system as up to date. Button1_Click ignores the returned status.
    ''' </summary>
    Private Function WriteNewVersion() As String
        Try
            Dim objWriter As New System.IO.StreamWriter(Application.StartupPath + "\version.txt")
            objWriter.WriteLine(gServerVersion)
            objWriter.WriteLine("Do Not Delete this File!")
            objWriter.Close()
            WriteNewVersion = "ok"
        Catch ex As Exception
            WriteNewVersion = "err"
        End Try
    End Function


    ''' <summary>
    ''' Me.Close raises frmMain_Closing, which launches any "E" files.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        MsgBox("hello world")
    End Sub

    ''' <summary>
    ''' Starts a program with its window hidden and blocks until it exits, without checking the exit
    ''' code. If starting or waiting fails, it shows a message and rethrows, so Button1_Click's
    ''' Catch marks the row as failed.
    ''' </summary>
    Public Sub ShellandWait(ByVal ProcessPath As String, Optional ByVal Arguments As String = "")
        Try 'Try the evaluation
            'Start process, hide window
            Dim Proc As New Process 'creates process
            'Set start information.
            'Setting WindowStyle hides the shell window.
            Proc.StartInfo.FileName = ProcessPath
            Proc.StartInfo.Arguments = Arguments
            Proc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            'Start process
            Proc.Start()
            'Wait until exit
            Proc.WaitForExit()
            'Close Process
            Proc.Close()
            'Catches any errors
        Catch 'Evaluates errors
            'Show message that process couldn't be started
            MessageBox.Show("Could not start process " & ProcessPath, "Error")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Starts every manifest file flagged "E" without waiting, so those programs keep running after
    ''' the updater closes. e.Cancel is never set, and any error in the loop is swallowed by the
    ''' empty outer Catch, so the form still closes.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim idx As Integer
        Dim dv As New DataView(dt)
        Dim UpdateTargetPath As String
        Try
            For idx = 0 To dv.Count - 1
                Select Case dv(idx).Item("TargetDir")
                    Case "app"
                        UpdateTargetPath = Application.StartupPath

                    Case "root"
                        UpdateTargetPath = Mid(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), 1, 3)
                    Case "system"
                        UpdateTargetPath = Environment.GetFolderPath(Environment.SpecialFolder.System)
                End Select
                If dv(idx).Item("ExecuteFlag") = "E" Then
                    Dim proc As New Process
                    proc.StartInfo.FileName = UpdateTargetPath + "\" & dv(idx).Item("Filename")
                    Try
                        ' A file that fails to start is reported, and the loop then moves on to
                        ' the remaining rows.
                        proc.Start()
                    Catch ex As Exception
                        MessageBox.Show("Could not start process " & proc.StartInfo.FileName, "Error")
                    End Try
                End If
            Next idx
        Catch ex As Exception

        End Try
    End Sub

End Class
