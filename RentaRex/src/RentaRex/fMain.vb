Imports System.Threading
Imports System.IO.Ports

Namespace RentaRex
Public Class fMain

    Dim bConnected As Boolean = False

    Dim m_icoConn As Icon
    Dim m_icoDisc As Icon

    Private Sub fMain_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'lets check the comm status here, so it can update the picture
        ChangeIcon()

    End Sub

    Private Sub fMain_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If spESeek.IsOpen Then
            spESeek.Close()
        End If

        niIcon.Dispose()

        mParseFields.cReader = Nothing

    End Sub


    Private Sub fMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'lets only allow one instance of the spooler to run at a time

        CheckForExistingInstance()

        Dim objVer As New EMngr.Verifier
        ' On a failed license check, End stops the process at once.
        If objVer.VerifyLic(Application.StartupPath) Then
            gLicMode = objVer.LicMode
        Else
            'something is wrong with the license, get out
            Me.Dispose()
            End
        End If

        Me.Visible = False

        'load the comm ports
        LoadComList()

        ' Image 1 is shown when connected and image 0 when disconnected.
        m_icoConn = Drawing.Icon.FromHandle(CType(ilIcon.Images(1), Bitmap).GetHicon())
        m_icoDisc = Drawing.Icon.FromHandle(CType(ilIcon.Images(0), Bitmap).GetHicon())

        ' DataReceived runs on the serial worker thread and hands its txtRaw and tray icon writes to
        ' the UI thread with BeginInvoke.
        Control.CheckForIllegalCrossThreadCalls = False

        Call LoadSettings()

        ' Non-admins keep port selection, ping, reader programming and exit.
        If IsUserAdmin() = False Then
            menuDesigner.Enabled = False
            menuFTP.Enabled = False
            menuLog.Enabled = False
        End If

        '// connection sting to database
        mDB.gDBConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath() & "\DLSpooler.dll;Persist Security Info=False"

    End Sub


    Private Sub menuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuExit.Click
        Me.Dispose()

    End Sub

    Private Sub menuRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuRefresh.Click
        LoadComList()

    End Sub

    Private Sub cboComm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboComm.TextChanged

        ' An empty port name leaves the current port and settings unchanged.
        If cboComm.Text.Length = 0 Then Exit Sub

        ' The flag stays False if Open throws. Only data arriving in DataReceived sets it True
        ' again.
        bConnected = False
        '// default to flagging us disconnected

        Try
            ' The port is saved before opening, so it is remembered even when it fails to open.
            dlSettings.ESEEK_Port = cboComm.Text
            SaveSettings()

            ' SerialPort will not change PortName while open, so close first.
            If spESeek.IsOpen Then
                spESeek.Close()
            End If

            spESeek.PortName = cboComm.Text
            spESeek.Open()
        Catch ex As Exception

        End Try

        ChangeIcon()

    End Sub

    Private Sub spESeek_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles spESeek.DataReceived
        ' Waiting half a second lets the rest of a swipe arrive, so ReadExisting usually returns
        ' the whole swipe in one read. This handler runs on the serial port's worker thread.
        Thread.Sleep(500)
        Dim sTest As String = spESeek.ReadExisting()

        Me.BeginInvoke(New MethodInvoker(Sub() txtRaw.Text = sTest))
        '// moved text output to here to avoid a graphics crash

        '// see if we got anything
        If sTest.Length > 1 Then
            '// we got something, attempt to process it
            Call mParseFields.ProcessRaw(sTest)
        End If

        If bConnected = False Then
            bConnected = True
            '// default to flagging us connected, if we get data, we can assume were connected also
            Me.BeginInvoke(New MethodInvoker(AddressOf ChangeIcon))
        End If

    End Sub

    Private Sub menuPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPing.Click
        pingDevice()

    End Sub

    Private Sub ChangeIcon()

        If bConnected = True Then
            niIcon.Icon = m_icoConn
        Else
            niIcon.Icon = m_icoDisc
        End If

    End Sub

    Private Sub LoadComList()
        cboComm.Items.Clear()

        For n = 0 To My.Computer.Ports.SerialPortNames.Count - 1
            cboComm.Items.Add(My.Computer.Ports.SerialPortNames(n))
        Next

    End Sub

    Private Sub pingDevice()
        '<TXPING:>

        If spESeek.IsOpen Then
            '//we're already connected
            Try
                txtRaw.Text = ""
                ' Commands are framed by Chr(1) and Chr(4). Any reply comes back through
                ' DataReceived, which flags us connected.
                spESeek.Write(Chr(1) & "<TXPING:>" & Chr(4))
            Catch ex As Exception
                bConnected = False
            End Try

        Else
            bConnected = False
        End If

        ChangeIcon()

    End Sub

    Private Sub menuFTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFTP.Click
        Dim f As New fFTPSend
        f.Show()
    End Sub

    Private Sub menuLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuLog.Click
        If menuLog.Checked Then
            menuLog.Checked = False

            ' LogScans is stored as the string "True" or "False".
            dlSettings.LogScans = "False"
            SaveSettings()
        Else
            menuLog.Checked = True

            dlSettings.LogScans = "True"
            SaveSettings()
        End If


    End Sub

    Private Sub menuProgram_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuProgram.Click

        '<FACDEF=1><PREFIX=EM_DSTART[LF]><SUFFIX=[LF]EM_DSTOP[LF]><PRECID=1><CD39EN=1><CD39SS=1><CD39SS=1>

        Try
            ' This uses the same Chr(1)/Chr(4) framing as the ping. Write errors, such as a closed
            ' port, are ignored.
            spESeek.Write(Chr(1) & "<FACDEF=1><PREFIX=EM_DSTART[LF]><SUFFIX=[LF]EM_DSTOP[LF]><PRECID=1><CD39EN=1><CD39SS=1><CD39SS=1>" & Chr(4))

        Catch ex As Exception

        End Try

    End Sub

    Private Sub menuDesigner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDesigner.Click
        Dim p As New Process
        p.StartInfo.FileName = IO.Path.Combine(Application.StartupPath, "Macro Designer.exe")
        p.Start()

    End Sub

End Class
End Namespace
