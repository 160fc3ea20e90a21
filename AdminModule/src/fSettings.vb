' Edits the spooler settings held in Configuration.xml in the startup folder. Load reads the
' file's first Settings row into the controls and fills any empty value with a default; doing so
' disables Close, so the user has to save. Hot keys are stored as a bare letter and shown with
' HotKeyPrefix in front. SaveSettings rebuilds a one-row Settings table from the control text and
' rewrites the whole file. Save and Close both end the form.
Imports System.IO

Public Class fSettings

    ''' <summary>
    ''' Shared by the hot key list, by Load when it shows a stored key, and by SaveSettings when it
    ''' strips the prefix back off, so all three must use the same text.
    ''' </summary>
    Private Const HotKeyPrefix As String = "Shift + Ctrl + "

    ''' <summary>
    ''' Set only by the Browse button to the folder picked there; SaveSettings reads txMacFolder
    ''' instead.
    ''' </summary>
    Private _MacFldr As String
    Private _ImgFldr As String

    Private Sub fSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim intCount As Integer 'Avoid Shift+CTRL+S key assignments to functions. 

        ' ASCII codes 65 to 90 give A to Z, so each box lists 25 entries, with S left out.
        For intCount = 65 To 90
            If Chr(intCount) <> "S" Then
                cbxDLKey.Items.Add(HotKeyPrefix & Chr(intCount))
                cbxPCKey.Items.Add(HotKeyPrefix & Chr(intCount))
                cbxCCKey.Items.Add(HotKeyPrefix & Chr(intCount))
            End If
        Next

        ' The COM list is filled before the stored port is put into cboComm further down.
        LoadComList()

        Dim dsCon As DataSet
        dsCon = New DataSet("Global")

        ' The spooler's Configuration.xml in the install folder. It must exist and hold a Settings
        ' table with at least one row, or this line or Rows(0) throws.
        dsCon.ReadXml(Application.StartupPath & "\Configuration.xml")

        With dsCon.Tables("Settings").Rows(0)

            txImgFldr.Text = .Item("ImageFolder")

            ' With no image folder stored, Workspace\Images is created if needed and shown as the
            ' default.
            If .Item("ImageFolder") = "" Then
                If Not IO.Directory.Exists(gWorkspace & "Images") Then
                    IO.Directory.CreateDirectory(gWorkspace & "Images")
                End If
                txImgFldr.Text = gWorkspace & "Images"

                ' Left disabled for the rest of the session; only Save, which closes the form,
                ' gets past it.
                cmdClose.Enabled = False ' To force Configuration if not set correctly
            End If


            txMacFolder.Text = .Item("MacroFolder")

            If .Item("MacroFolder") = "" Then
                If Not IO.Directory.Exists(gWorkspace & "Macros") Then
                    IO.Directory.CreateDirectory(gWorkspace & "Macros")
                End If

                txMacFolder.Text = gWorkspace & "Macros"

                cmdClose.Enabled = False

            End If

            ' A stored "D" shows as "Shift + Ctrl + D", which matches a list entry and becomes "D"
            ' again in SaveSettings.
            cbxDLKey.Text = HotKeyPrefix & .Item("DL_HotKey")
            If cbxDLKey.Text = "" Then
                cbxDLKey.Text = "Shift + Ctrl + D"
                cmdClose.Enabled = False 'Available here to force selection of valid Macro key
            End If

            cbxCCKey.Text = HotKeyPrefix & .Item("CC_HotKey")
            If cbxCCKey.Text = "" Then
                cbxCCKey.Text = "Shift + Ctrl + C"
                cmdClose.Enabled = False 'Available here to force selection of valid Macro key
            End If

            cbxPCKey.Text = HotKeyPrefix & .Item("PC_HotKey")
            If cbxPCKey.Text = "" Then
                cbxPCKey.Text = "Shift + Ctrl + P"
                cmdClose.Enabled = False 'Available here to force selection of valid Macro key
            End If

            txSentinel.Text = .Item("PC_Sentinel")
            If txSentinel.Text = "" Then
                txSentinel.Text = "TWA"
                cmdClose.Enabled = False
            End If

            ' Kept as plain text, with no number check here or on save.
            txThreshold.Text = .Item("PC_Threshold")
            If txThreshold.Text = "" Then
                txThreshold.Text = "40"
                cmdClose.Enabled = False
            End If

            txtLogStatus.Text = .Item("LogScans")
            If txtLogStatus.Text = "" Then
                txtLogStatus.Text = "False"
                cmdClose.Enabled = False
            End If

            txFilter.Text = .Item("DataFilter")

            ' An empty SerialPort falls back to COM1 without disabling Close, unlike the keys and
            ' folders above.
            If .Item("SerialPort") = "" Then
                cboComm.Text = "COM1"
            Else
                cboComm.Text = .Item("SerialPort")
            End If

        End With '.Item(0) Rows

        dsCon.Dispose()
        dsCon = Nothing
    End Sub

    Private Sub LoadComList()
        cboComm.Items.Clear()
        Dim iCnt As Integer
        ' The names come from the ports present on this machine, so the list can be empty and may
        ' not hold the stored port.
        For iCnt = 0 To My.Computer.Ports.SerialPortNames.Count - 1
            cboComm.Items.Add(My.Computer.Ports.SerialPortNames(iCnt))
        Next
    End Sub

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' Lets pending UI messages run before the wait cursor and the file write.
        Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor

        SaveSettings()

        Me.Cursor = Cursors.Arrow

        Me.Close()

    End Sub

    ''' <summary>
    ''' Public so other code can write the file from the form's current values. Column names must
    ''' match the ones Load reads, since ReadXml infers the table from these element names.
    ''' </summary>
    Public Sub SaveSettings()

        Dim dsCon As DataSet
        dsCon = New DataSet("Global")

        dsCon.Tables.Add("Settings")
        dsCon.Tables("Settings").Columns.Add("SerialPort", GetType(String))
        dsCon.Tables("Settings").Columns.Add("MacroFolder", GetType(String))
        dsCon.Tables("Settings").Columns.Add("ImageFolder", GetType(String))
        dsCon.Tables("Settings").Columns.Add("DL_HotKey", GetType(String))
        dsCon.Tables("Settings").Columns.Add("CC_HotKey", GetType(String))
        dsCon.Tables("Settings").Columns.Add("PC_HotKey", GetType(String))
        dsCon.Tables("Settings").Columns.Add("PC_Sentinel", GetType(String))
        dsCon.Tables("Settings").Columns.Add("PC_Threshold", GetType(String))
        dsCon.Tables("Settings").Columns.Add("DataFilter", GetType(String))
        dsCon.Tables("Settings").Columns.Add("LogScans", GetType(String))

        ' Exactly one row is written, which is the Rows(0) that Load reads.
        Dim dr As DataRow = dsCon.Tables("Settings").NewRow
        dr("MacroFolder") = txMacFolder.Text
        dr("ImageFolder") = txImgFldr.Text
        ' Strips the display prefix, so "Shift + Ctrl + P" is saved as "P".
        dr("DL_HotKey") = cbxDLKey.Text.Replace(HotKeyPrefix, "")
        dr("CC_HotKey") = cbxCCKey.Text.Replace(HotKeyPrefix, "")
        dr("PC_HotKey") = cbxPCKey.Text.Replace(HotKeyPrefix, "")
        dr("PC_Sentinel") = txSentinel.Text
        dr("PC_Threshold") = txThreshold.Text
        dr("DataFilter") = txFilter.Text
        dr("SerialPort") = cboComm.Text
        dr("LogScans") = txtLogStatus.Text

        dsCon.Tables("Settings").Rows.Add(dr)

        ' Any existing file is removed before the new one is written.
        If File.Exists(Application.StartupPath & "\Configuration.xml") Then
            File.Delete(Application.StartupPath & "\Configuration.xml")
        End If

        Dim writer As TextWriter = New StreamWriter(Application.StartupPath & "\Configuration.xml")
        ' GetXml writes the data without a schema, so types are lost and every value reads back as
        ' text.
        writer.Write(dsCon.GetXml) ' Now write the xml file
        dsCon.Dispose()
        writer.Flush()
        writer.Close()

        writer = Nothing
        dsCon = Nothing
        dr = Nothing

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdCharMap_Click(sender As Object, e As EventArgs) Handles cmdCharMap.Click
        Dim prcCharMap As Process

        prcCharMap = New Process

        prcCharMap.StartInfo.FileName = "charmap.exe"
        prcCharMap.Start()
        ' Frees only the Process object here; the Character Map window stays open.
        prcCharMap.Dispose()

    End Sub


    Private Sub cmdBrowse_Click(sender As Object, e As EventArgs) Handles cmdBrowse.Click

        '*************************
        ' Set Macro Folder
        '*************************

        Dim fldr As New FolderBrowserDialog
        With fldr
            ' Opens the dialog at the current folder when one is set.
            If txMacFolder.Text <> "" Then .SelectedPath = txMacFolder.Text
            .Description = "Choose a macro folder ..."

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The text box is what SaveSettings writes, so a pick takes effect only after
                ' Save.
                txMacFolder.Text = .SelectedPath
                _MacFldr = .SelectedPath
            End If
        End With

    End Sub

End Class
