' Edits the program's settings: the Load handler reads a one-row "Settings" table from
' Configuration.xml in the startup folder into the form's controls, and SaveSettings writes the
' controls back to that file. When Load finds an empty value, it puts in a default and disables
' the Close button, so the defaults are meant to be written by Save. Hotkeys are stored as a
' single letter, and the "Shift + Ctrl + " prefix is added on load and stripped on save. The
' browse and text-change handlers copy values into private fields as the user edits, but
' SaveSettings reads the controls directly.
Option Explicit On
Imports System.Data

Public Class cSettings
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Copies of the last browsed folders and of the sentinel and threshold text, set by the
    ''' handlers at the end of the class.
    ''' </summary>
    Private _MacFldr, _ImgFldr, _PCS, _PCT As String
    Private Const HotKeyPrefix As String = "Shift + Ctrl + "

    Public Declare Ansi Function PostMessage Lib "user32" Alias "PostMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    Public Declare Ansi Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Private Sub cSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If any statement fails (for example, a missing file or a missing column), that statement
        ' is skipped and the next one runs, so the form can open with only some fields filled.
        On Error Resume Next
        ' Character codes 65 to 90 are A to Z, so each combo box gets 25 entries, because S is
        ' left out.
        For i As Integer = 65 To 90
            If Chr(i) <> "S" Then
                cbxDLKey.Items.Add(HotKeyPrefix & Chr(i))
                cbxPCKey.Items.Add(HotKeyPrefix & Chr(i))
                cbxCCKey.Items.Add(HotKeyPrefix & Chr(i))
            End If
        Next
        ' Without a schema file, ReadXml infers every column as text, which is why the values
        ' below are compared with "". Row 0 is the single row that SaveSettings writes.
        Dim GDS As New DataSet("Global")
        GDS.ReadXml(Application.StartupPath & "\Configuration.xml")
        With GDS.Tables("Settings").Rows(0)
            'image folder
            txImgFldr.Text = CStr(.Item("ImageFolder"))
            ' An empty folder setting defaults to a subfolder of the startup path, which is
            ' created first if it does not exist.
            If .Item("ImageFolder") = "" Then
                If Not IO.Directory.Exists(Application.StartupPath & "\Images") Then
                    IO.Directory.CreateDirectory(Application.StartupPath & "\Images")
                End If
                txImgFldr.Text = Application.StartupPath & "\Images"
                cmdClose.Enabled = False
            End If

            'macro folder
            txMacFolder.Text = CStr(.Item("MacroFolder"))
            If .Item("MacroFolder") = "" Then
                If Not IO.Directory.Exists(Application.StartupPath & "\Macro Files") Then
                    IO.Directory.CreateDirectory(Application.StartupPath & "\Macro Files")
                End If
                txMacFolder.Text = Application.StartupPath & "\Macro Files"
                cmdClose.Enabled = False
            End If

            'drivers license
            cbxDLKey.Text = HotKeyPrefix & .Item("DL_HotKey")
            ' If the stored letter is empty, the text is only the prefix. In that case the letter
            ' D is used, and below that C and P for the other two hotkeys.
            If cbxDLKey.Text = HotKeyPrefix Then
                cbxDLKey.Text = HotKeyPrefix & "D"
                cmdClose.Enabled = False
            End If

            'credit card
            cbxCCKey.Text = HotKeyPrefix & .Item("CC_HotKey")
            If cbxCCKey.Text = HotKeyPrefix Then
                cbxCCKey.Text = HotKeyPrefix & "C"
                cmdClose.Enabled = False
            End If

            'players club
            cbxPCKey.Text = HotKeyPrefix & .Item("PC_HotKey")
            If cbxPCKey.Text = HotKeyPrefix Then
                cbxPCKey.Text = HotKeyPrefix & "P"
                cmdClose.Enabled = False
            End If

            txSentinel.Text = CStr(.Item("PC_Sentinel"))
            If txSentinel.Text = "" Then
                txSentinel.Text = "TWA"
                cmdClose.Enabled = False
            End If

            txThreshold.Text = CStr(.Item("PC_Threshold"))
            If txThreshold.Text = "" Then
                txThreshold.Text = "40"
                cmdClose.Enabled = False
            End If

            txtLogStatus.Text = CStr(.Item("LogScans"))
            If txtLogStatus.Text = "" Then
                txtLogStatus.Text = "False"
                cmdClose.Enabled = False
            End If

            txFilter.Text = CStr(.Item("DataFilter"))
            ' serial port default = 1
            If .Item("SerialPort") = "" Then
                tkPort.Value = 1
            Else
                tkPort.Value = CInt(.Item("SerialPort"))
            End If
            lbPort.Text = "Serial Port " & CStr(tkPort.Value)
        End With
        GDS.Dispose()
        GDS = Nothing
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Pending window messages are processed before the wait cursor is shown and the file is
        ' written.
        System.Windows.Forms.Application.DoEvents()
        Cursor = Cursors.WaitCursor
        SaveSettings()
        Cursor = Cursors.Arrow
        Me.Close()
    End Sub

#Region "Save Settings"
    Public Function SaveSettings()
        ' A new DataSet is built from the controls rather than editing the loaded one, so the file
        ' always ends up with exactly these ten columns and one row.
        Dim GDS As New DataSet("Global")
        GDS.Tables.Add("Settings")
        GDS.Tables("Settings").Columns.Add("SerialPort", GetType(String))
        GDS.Tables("Settings").Columns.Add("MacroFolder", GetType(String))
        GDS.Tables("Settings").Columns.Add("ImageFolder", GetType(String))
        GDS.Tables("Settings").Columns.Add("DL_HotKey", GetType(String))
        GDS.Tables("Settings").Columns.Add("CC_HotKey", GetType(String))
        GDS.Tables("Settings").Columns.Add("PC_HotKey", GetType(String))
        GDS.Tables("Settings").Columns.Add("PC_Sentinel", GetType(String))
        GDS.Tables("Settings").Columns.Add("PC_Threshold", GetType(String))
        GDS.Tables("Settings").Columns.Add("DataFilter", GetType(String))
        GDS.Tables("Settings").Columns.Add("LogScans", GetType(String))
        Dim dr As DataRow = GDS.Tables("Settings").NewRow
        With dr
            .Item("MacroFolder") = txMacFolder.Text
            .Item("ImageFolder") = txImgFldr.Text
            ' Only the letter is stored, so "Shift + Ctrl + D" becomes "D". The Load handler puts
            ' HotKeyPrefix back.
            .Item("DL_HotKey") = cbxDLKey.Text.Replace(HotKeyPrefix, "")
            .Item("CC_HotKey") = cbxCCKey.Text.Replace(HotKeyPrefix, "")
            .Item("PC_HotKey") = cbxPCKey.Text.Replace(HotKeyPrefix, "")
            .Item("PC_Sentinel") = txSentinel.Text
            .Item("PC_Threshold") = txThreshold.Text
            .Item("DataFilter") = txFilter.Text
            ' The integer trackbar value is stored in a string column, so 3 is written as "3",
            ' which Load reads back with CInt.
            .Item("SerialPort") = tkPort.Value
            .Item("LogScans") = txtLogStatus.Text
        End With
        GDS.Tables("Settings").Rows.Add(dr)
        ' The old file is removed, and GetXml then writes the data without a schema, in the form
        ' that Load's ReadXml expects.
        If IO.File.Exists(Application.StartupPath & "\Configuration.xml") Then IO.File.Delete(Application.StartupPath & "\Configuration.xml")
        Dim sw As IO.TextWriter = New IO.StreamWriter(Application.StartupPath & "\Configuration.xml")
        sw.Write(GDS.GetXml)
        GDS.Dispose()
        sw.Flush()
        sw.Close()
        sw = Nothing
        GDS = Nothing
        dr = Nothing
    End Function
#End Region

#Region "Format Port"
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the label in step with the trackbar, using the same text format that Load sets.
    ''' </summary>
    Private Sub tkPort_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles tkPort.Scroll
        lbPort.Text = "Serial Port " & CStr(tkPort.Value)
    End Sub
#End Region

#Region "Execute CharMap Prog"
    ''' <summary>
    ''' Starts the character map program and then releases only the Process object; the started
    ''' program keeps running.
    ''' </summary>
    Private Sub cmdCharMap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCharMap.Click
        Dim objFR As New Process
        objFR.StartInfo.FileName = "charmap.exe"
        objFR.Start()
        objFR.Dispose()
    End Sub
#End Region

#Region "Browse for Macro Folder"
    ''' <summary>
    ''' The dialog opens at the current macro folder if there is one. Cancel leaves both the text
    ''' box and _MacFldr unchanged.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim fldr As New FolderBrowserDialog
        If txMacFolder.Text <> "" Then fldr.SelectedPath = txMacFolder.Text
        fldr.Description = "Choose a macro folder ..."
        If fldr.ShowDialog = DialogResult.OK Then txMacFolder.Text = fldr.SelectedPath : _MacFldr = fldr.SelectedPath
        fldr = Nothing
    End Sub
#End Region

#Region "Browse for Image Folder"
    ''' <summary>
    ''' Works the same way as the macro folder browse, but for the image folder text box and
    ''' _ImgFldr.
    ''' </summary>
    Private Sub cmdImgBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdImgBrowse.Click
        Dim fldr As New FolderBrowserDialog
        If txImgFldr.Text <> "" Then fldr.SelectedPath = txImgFldr.Text
        fldr.Description = "Choose an image folder ..."
        If fldr.ShowDialog = DialogResult.OK Then txImgFldr.Text = fldr.SelectedPath : _ImgFldr = fldr.SelectedPath
        fldr = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Each edit copies the text into the matching field; the threshold handler below does the same
    ''' for _PCT.
    ''' </summary>
    Private Sub txSentinel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txSentinel.TextChanged
        _PCS = txSentinel.Text
    End Sub
    Private Sub txThreshold_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txThreshold.TextChanged
        _PCT = txThreshold.Text
    End Sub
End Class
