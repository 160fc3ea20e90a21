' Main MDI window of the admin tool, which hosts macro editor forms and a draggable field tree. On
' load it starts the application, checks the licence and builds the field trees. Menu commands
' open fMacro children or act on whichever macro mMain.gActiveMacro points to. The LayoutType
' property chooses which root node tvFields shows, and its field nodes can be dragged out as their
' Tag text. Tab pages that the macro forms add here stand in for those forms, and choosing a tab
' maximizes its form and minimizes the rest.
Imports EMngr

Public Class fMain

    ''' <summary>
    ''' Root nodes for each layout type, plus the _ST root shown with every layout; FillTypes passes
    ''' them to mTreeMan, and LayoutType swaps them in and out of tvFields.
    ''' </summary>
    Private _DL As TreeNode
    Private _CC As TreeNode
    Private _PC As TreeNode
    Private _ST As TreeNode

    Private _Type As ItemType

#Region "Form Events"
    Private Sub pnlFill_Resize(sender As Object, e As System.EventArgs) Handles pnlFill.Resize
        ' Keeps the tree 20 pixels shorter than its panel as the panel resizes.
        tvFields.Height = pnlFill.Height - 20
    End Sub
    Private Sub cMain_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        mMain.FinApp()
    End Sub
    Private Sub cMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' InitApp runs before the licence check, which reads mMain.gWorkspace.
        mMain.InitApp()

        Dim Verifier As New EMngr.Verifier
        If Verifier.VerifyLic(mMain.gWorkspace) Then
            mMain.gLicMode = Verifier.LicMode
        Else
            ' A failed licence check disposes the form and End stops the whole process at once, so
            ' FillTypes is never reached.
            Me.Dispose()
            End
        End If

        FillTypes()

    End Sub

#End Region


    Private Sub FillTypes()
        Call mTreeMan.Add_DL_Fields(_DL)
        Call mTreeMan.Add_CC_Fields(_CC)
        Call mTreeMan.Add_PC_Fields(_PC)
        Call mTreeMan.Add_ST_Fields(_ST)
    End Sub

#Region "Command Sub Routines"

    ' Opens the MsgBox with the 'About DL Data 5' Details
    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click

        MsgBox("DL Data" & Chr(174) & " version 5.0" & vbCr & vbCr & "Copyright " & Chr(169) & " 2008 Seltanor Technologies", MsgBoxStyle.Information, "DL Data " & Chr(174))

    End Sub

    ' Opens the PDF Document,
    ' Note: Help.pdf must be found in the Application.StartupPath folder!
    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Try

            Dim strFilePath As String = Application.StartupPath & "\Help.pdf"
            ' A missing Help.pdf does nothing and shows no message.
            If System.IO.File.Exists(strFilePath) Then
                Dim p As New Process
                p.StartInfo.FileName = strFilePath
                ' Starting a .pdf path opens it in the program the shell associates with that file
                ' type; an exception here, such as no associated reader, shows the error box.
                p.Start()
            End If
        Catch ex As Exception
            MsgBox("Could not find a PDF reader. Please make sure a PDF reader is installed properly.", MsgBoxStyle.Critical, "Error launching PDF Reader")
        End Try
    End Sub

    Private Sub mnuNewDL_Click(sender As Object, e As System.EventArgs) Handles mnuNewDL.Click
        Dim MForm As New fMacro
        ' CreateNew sets the layout before the form is shown, and LayoutType is set afterwards so
        ' tvFields lists the fields for the new macro type.
        Call MForm.CreateNew(ItemType.DriversLicense)
        MForm.MdiParent = Me
        MForm.Show()
        Me.LayoutType = ItemType.DriversLicense
    End Sub

    Private Sub mnuNewPC_Click(sender As Object, e As System.EventArgs) Handles mnuNewPC.Click
        Dim MForm As New fMacro
        Call MForm.CreateNew(ItemType.PlayersClub)
        MForm.MdiParent = Me
        MForm.Show()
        Me.LayoutType = ItemType.PlayersClub
    End Sub

    Private Sub mnuNewCC_Click(sender As Object, e As System.EventArgs) Handles mnuNewCC.Click
        Dim MForm As New fMacro
        Call MForm.CreateNew(ItemType.CreditCard)
        MForm.MdiParent = Me
        MForm.Show()
        Me.LayoutType = ItemType.CreditCard
    End Sub

    ' Loads an existing macro from a File Browse button 
    Private Sub mnuLoad_Click(sender As Object, e As System.EventArgs) Handles mnuLoad.Click
        Dim MForm As New fMacro
        MForm.MdiParent = Me
        MForm.Show()
        ' The form is parented and shown before LoadMacroEx runs.
        MForm.LoadMacroEx()
    End Sub

    ' Saves the macro under a different name from a File Browse button
    Private Sub mnuSaveAs_Click(sender As Object, e As System.EventArgs) Handles mnuSaveAs.Click
        If Not (mMain.gActiveMacro Is Nothing) Then mMain.gActiveMacro.SaveMacro(True)
    End Sub

    ' Saves the macro under its macro.dat name
    Private Sub mnuSave_Click(sender As Object, e As System.EventArgs) Handles mnuSave.Click
        If mMain.gActiveMacro Is Nothing Then Exit Sub
        With mMain.gActiveMacro
            ' An empty g_Macro, or Nothing, which VB treats as equal to "", means the macro has no
            ' file name yet, so it takes the same SaveMacro(True) path as Save As.
            If .g_Macro = "" Then
                mMain.gActiveMacro.SaveMacro(True)
            Else
                mMain.gActiveMacro.SaveMacro(False)
            End If
        End With
    End Sub

    Public Property LayoutType() As ItemType
        Get
            Return _Type
        End Get
        Set(value As ItemType)
            _Type = value
            ' Clear detaches the old roots first, because a TreeNode that is still in a tree
            ' cannot be added again. For example, switching from DriversLicense to CreditCard
            ' leaves _CC followed by _ST.
            tvFields.Nodes.Clear()
            Select Case _Type
                Case ItemType.DriversLicense : tvFields.Nodes.Add(_DL)
                Case ItemType.CreditCard : tvFields.Nodes.Add(_CC)
                Case ItemType.PlayersClub : tvFields.Nodes.Add(_PC)
            End Select
            ' _ST is added last for every value, so any type not listed above shows only _ST.
            tvFields.Nodes.Add(_ST)

        End Set
    End Property


    Private Sub mnuSettings_Click(sender As Object, e As System.EventArgs) Handles mnuSettings.Click
        Dim settingsForm As New fSettings
        settingsForm.Location = New System.Drawing.Point(300, 50)
        settingsForm.ShowDialog()
    End Sub

    Private Sub mnuCloseMacro_Click(sender As Object, e As System.EventArgs) Handles mnuCloseMacro.Click
        If mMain.gActiveMacro Is Nothing Then Exit Sub
        mMain.gActiveMacro.Close()
    End Sub

    Private Sub mnuExit_Click(sender As Object, e As System.EventArgs) Handles mnuExit.Click
        Application.Exit()
    End Sub

    Private Sub mnuAlias_Click(sender As Object, e As System.EventArgs) Handles mnuAlias.Click
        If mMain.gActiveMacro Is Nothing Then Exit Sub
        mMain.gActiveMacro.AliasWindow()
    End Sub

    Private Sub mnuActivation_Click(sender As System.Object, e As System.EventArgs) Handles mnuActivation.Click
        Try

            ' The spooler is stopped before the other executable starts and this application
            ' exits. Any exception is ignored, and the application then stays open.
            Call mMain.EndSpooler()
            Process.Start(IO.Path.Combine(Application.StartupPath, "ElnoVex.exe"))

            Application.Exit()

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Drag and Drop"

    Private Sub tvFields_ItemDrag(sender As Object, e As System.Windows.Forms.ItemDragEventArgs) Handles tvFields.ItemDrag
        ' e.Item is late-bound. A Tag of Nothing also equals "" in VB, so nodes without a Tag
        ' start no drag.
        If e.Item.tag = "" Then Exit Sub
        ' The Tag string itself is the drag data, offered for copy only.
        Call tvFields.DoDragDrop(e.Item.tag, DragDropEffects.Copy)
    End Sub

#End Region

#Region " TabControl handling Methods "

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged

        ' Each tab's Tag is its macro form (set in fMacro.CreateTabCntrl), as MdiChildren need not
        ' be in tab order. The selected tab's child is maximized and all others are minimized.
        If TabControl1.TabPages.Count > 0 Then
            For i As Integer = 0 To Me.MdiChildren.Length - 1
                If Me.MdiChildren(i) Is TabControl1.SelectedTab.Tag Then
                    Me.MdiChildren(i).WindowState = FormWindowState.Maximized
                Else
                    Me.MdiChildren(i).WindowState = FormWindowState.Minimized
                End If
            Next
        End If


    End Sub

    Friend Sub AddTabPage(ByVal tp As TabPage)
        With TabControl1
            .TabPages.Add(tp)
            ' Setting SelectedTab raises SelectedIndexChanged when the index changes, which
            ' maximizes this page's form and minimizes the others.
            .SelectedTab = tp
        End With
    End Sub

    Friend Sub RemoveTabPage(ByVal tp As TabPage)
        ' A Nothing page is ignored, so callers need not check whether the form ever added a tab.
        If Not tp Is Nothing Then
            TabControl1.TabPages.Remove(tp)
        End If
    End Sub

#End Region

End Class
