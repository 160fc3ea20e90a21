' Edits one keystroke macro as a tree. Each top-level node holds a MacroElement in its Tag, and
' field elements get child nodes whose string Tags name the setting they edit. Elements arrive
' either as dropped tag text or from a macro file read by LoadMacroEx, and RenderElement turns
' each one into nodes. SaveMacro rebuilds the elements from the tree and writes them with the
' window alias chosen in AliasWindow. m_Saved records unsaved edits and is checked on closing, and
' a tab page in the parent fMain stands for the form while it is open.
Option Explicit On

Public Class fMacro
    Private m_ico As Icon
    ''' <summary>
    ''' Replaced with a new MacroObject on each load, and again on each save before it is written.
    ''' </summary>
    Private m_Mac As MacroObject
    ''' <summary>
    ''' Set to False by every edit handler, and back to True only after a successful save; the
    ''' Closing handler prompts while it is False.
    ''' </summary>
    Private m_Saved As Boolean
    ''' <summary>
    ''' Set by RenderElement to the last field element's node only; key elements never update it.
    ''' </summary>
    Private m_LastNode As TreeNode
    ''' <summary>
    ''' Path of the macro file. While it is empty, SaveMacro asks for a file name; LoadMacroEx and
    ''' SaveMacro fill it.
    ''' </summary>
    Public g_Macro As String = ""
    'Alias settings
    Private _WinText As String
    ''' <summary>
    ''' Titlebar match data. It is used only while _MatchTitlebar is True and is emptied whenever a
    ''' graphic match is chosen.
    ''' </summary>
    Private _WinClass As String
    ''' <summary>
    ''' Sets the tab icon through MyIcon and is pushed to fMain.LayoutType each time the form is
    ''' activated.
    ''' </summary>
    Private _MacroType As ItemType
    ''' <summary>
    ''' LoadMacroEx and AliasWindow set _MatchTitlebar and _MatchGraphic together, one True and one
    ''' False; SaveMacro builds its settings from whichever one is True.
    ''' </summary>
    Private _MatchClass As Boolean
    Private _MatchGraphic As Boolean
    ''' <summary>
    ''' The screen area and the images compared in graphic mode. They are filled only when a
    ''' Window_Region macro is loaded or a graphic match is picked in AliasWindow.
    ''' </summary>
    Private _MatchGraphicArea As Rectangle
    Private _MatchImage As cEImage
    Private _MatchImageDelta As cEImage
    Private _MatchTitlebar As Boolean
    'Form Pointers
    Private prntForm As fMain
    ''' <summary>
    ''' The page shown in fMain's tab strip. Its Tag points back to this form, and it is made only
    ''' when the form already has a title.
    ''' </summary>
    Private tabpg As TabPage
    ''' <summary>
    ''' Image index for the tab page. MyIcon sets it, and it stays 0 for types MyIcon does not list.
    ''' </summary>
    Private tabimgindex As Integer = 0

#Region "Event Handlers"
    Private Sub fMacro_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The tab page is removed from the parent when the form closes, so the tab strip no longer
        ' lists a closed macro.
        prntForm.RemoveTabPage(tabpg)
    End Sub

    Private Sub fMacro_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' A fresh form starts as saved, so closing it without edits does not prompt.
        m_Saved = True
        _MatchClass = False
        ' The parent form is taken as fMain; the tab page calls that follow depend on this cast.
        prntForm = CType(ParentForm, fMain)
        'Create Tab control page
        CreateTabCntrl()
    End Sub
    ''' <summary>
    ''' Only a form that already has a title gets a tab. CreateNew and LoadMacroEx set Me.Text, so
    ''' CreateNew has to run before the form loads for Load to create the tab, and LoadMacroEx calls
    ''' this itself after it sets the title.
    ''' </summary>
    Private Sub CreateTabCntrl()
        'Create Tab control page
        If Me.Text.Length > 0 Then
            tabpg = New TabPage(Me.Text)
            tabpg.ImageIndex = tabimgindex
            tabpg.Tag = Me
            prntForm.AddTabPage(tabpg)
        End If
    End Sub

    Private Sub fMacro_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The state is set to Normal and then to Maximized, so the form always ends maximized once
        ' it is shown.
        Me.WindowState = FormWindowState.Normal
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub tvOut_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvOut.DragDrop
        ' The macro is marked as changed on any drop, even when a node is dropped back in its own
        ' place.
        m_Saved = False
        Dim MyDragData As Object = e.Data.GetData(DataFormats.Text)
        Dim Node As TreeNode = tvOut.GetNodeAt(tvOut.PointToClient(New Point(e.X, e.Y)))
        ' Two payloads are handled. "~~" plus a number comes from tvOut_ItemDrag and reorders an
        ' existing node. Any other text is an element tag, which adds a new element.
        If InStr(CType(MyDragData, String), "~~") Then
            Dim MyIndex As Int16
            ' For example, dragging the third node gives "~~2", which becomes index 2.
            MyIndex = CInt(CType(MyDragData, String).Replace("~~", ""))
            Dim MyNode As TreeNode = tvOut.Nodes(CInt(MyIndex))
            Try
                ' The node is removed before Node.Index is read, so the insert position is
                ' computed against the shortened list. A node dropped on itself goes back to its
                ' own place.
                tvOut.Nodes.Remove(MyNode)
                ' A drop below the last node lands on no node and appends. Otherwise the node goes
                ' after its target: with A,B,C,D, dragging A (index 0) onto C removes A, so C is
                ' at 1 and A is inserted at 2, giving B,C,A,D.
                If Node Is Nothing Then
                    tvOut.Nodes.Insert(tvOut.Nodes.Count, MyNode)
                ElseIf Node Is MyNode Then
                    tvOut.Nodes.Insert(MyIndex, MyNode)
                Else
                    tvOut.Nodes.Insert(Node.Index + 1, MyNode)
                End If
                For Each tmpnde As TreeNode In tvOut.Nodes
                    tmpnde.NodeFont = tvOut.Font
                Next
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            ' The dropped text becomes a new element. It goes right after the target node, or at
            ' the end when it is dropped on empty space; RenderElement clamps Count + 1 down to
            ' Count.
            Dim Val As String = CType(MyDragData, String)
            Dim Mye As New MacroElement(Val)
            If Not Node Is Nothing Then
                RenderElement(Mye, False, Node.Index + 1)
            Else
                RenderElement(Mye, False, tvOut.Nodes.Count + 1)
            End If
        End If
        ' Every top-level node is given the tree's font after either kind of drop.
        For Each tmpnde As TreeNode In tvOut.Nodes
            tmpnde.NodeFont = tvOut.Font
        Next
    End Sub

    ''' <summary>
    ''' Edits the selected node. A top-level modifier or static-text element opens fKeys to change
    ''' its key or text. A child node changes the setting of its parent element named by the child's
    ''' string Tag. mnuModify_Click runs the same edits.
    ''' </summary>
    Private Sub tvOut_DoubleClick(sender As Object, e As EventArgs) Handles tvOut.DoubleClick
        If tvOut.SelectedNode Is Nothing Then Exit Sub
        Application.DoEvents()
        Dim nod As TreeNode = tvOut.SelectedNode
        ' fKeys is created even when the branch taken never shows it.
        Dim frm As New fKeys
        If nod.Parent Is Nothing Then
            If Not nod.Tag Is Nothing Then
                Dim mye As MacroElement = CType(nod.Tag, MacroElement)
                ' Only the SHIFT, CTRL, ALT and STATIC elements have something to edit. Any other
                ' top-level element falls through and is still marked unsaved.
                Select Case mye.Value
                    Case "[SHIFT]"
                        With frm
                            ' One character is allowed, the key pressed together with the
                            ' modifier. An empty box keeps the old key.
                            .txMax.MaxLength = 1
                            .AllowSpecial = False
                            .txMax.Text = mye.Modifier
                            .ShowDialog()
                            If .txMax.Text.Length > 0 Then
                                mye.Modifier = .txMax.Text
                                nod.Text = "Shift + " & mye.Modifier
                            End If
                        End With
                    Case "[CTRL]"
                        With frm
                            .txMax.MaxLength = 1
                            .AllowSpecial = False
                            .txMax.Text = mye.Modifier
                            .ShowDialog()
                            If .txMax.Text.Length > 0 Then
                                mye.Modifier = .txMax.Text
                                nod.Text = "Control + " & mye.Modifier
                            End If
                        End With
                    Case "[ALT]"
                        With frm
                            .txMax.MaxLength = 1
                            .AllowSpecial = False
                            .txMax.Text = mye.Modifier
                            .ShowDialog()
                            If .txMax.Text.Length > 0 Then
                                mye.Modifier = .txMax.Text
                                nod.Text = "Alt + " & mye.Modifier
                            End If
                        End With
                    Case "[STATIC]"
                        With frm
                            ' A MaxLength of 0 lifts the text box limit, so static text can be of
                            ' any length and special keys are allowed.
                            .txMax.MaxLength = 0
                            .AllowSpecial = True
                            .txMax.Text = mye.Modifier
                            .ShowDialog()
                            ' The text is kept only when mMain.IsThisASave returns True, so an
                            ' empty text can also be stored here, unlike the modifier cases.
                            If mMain.IsThisASave Then
                                mye.Modifier = .txMax.Text
                                nod.Text = "Normal Text (" & mye.Modifier & ")"
                            End If
                        End With
                End Select
                m_Saved = False
            End If
        Else
            ' Child nodes edit their parent's element. Any exception here is swallowed before
            ' m_Saved is cleared, so the form may keep its saved mark.
            Try
                Dim mye As MacroElement = CType(nod.Parent.Tag, MacroElement)
                If nod.Tag = "TAB_MODE" Then
                    ' Each double click moves one step through the cycle Always, Never, When
                    ' shorter, Always. The label this writes for the short mode, "If < MaxLength",
                    ' differs from RenderElement's wording for the same mode.
                    Select Case mye.TabMode
                        Case TabModeEnum.Tab_Allways : mye.TabMode = TabModeEnum.Tab_Never : nod.Text = "Tab Mode = Never"
                        Case TabModeEnum.Tab_Never : mye.TabMode = TabModeEnum.Tab_On_TooShort : nod.Text = "Tab Mode = If < MaxLength"
                        Case TabModeEnum.Tab_On_TooShort : mye.TabMode = TabModeEnum.Tab_Allways : nod.Text = "Tab Mode = Always"
                    End Select
                ElseIf nod.Tag = "KEY_DELAY" Then
                    Dim fld As New fTimer
                    fld.LoadTime(mye.KeyDelay)
                    fld.ShowDialog()
                    ' The track bar value is taken however fTimer was closed. The label gets an "
                    ' ms" suffix that RenderElement does not add.
                    mye.KeyDelay = fld.TrackBar1.Value
                    nod.Text = "Key Delay = " & mye.KeyDelay & " ms"
                ElseIf nod.Tag = "MAX_LENGTH" Then
                    Dim fld As New fMaxLen
                    fld.scNum.Value = mye.MaxLength
                    fld.ShowDialog()
                    ' A number is stored as the new length, for example "12" gives 12. "" or
                    ' "Infinite" stores 0, which RenderElement shows as Infinite, and any other
                    ' text leaves the length as it was. A number above the Int16 range throws and
                    ' is swallowed by the outer Catch.
                    If IsNumeric(fld.txMax.Text) Then
                        Dim intMaxLen As Int16 = CInt(fld.txMax.Text)
                        mye.MaxLength = intMaxLen
                        nod.Text = "Max Length = " & intMaxLen
                    ElseIf fld.txMax.Text = "" Or fld.txMax.Text = "Infinite" Then
                        mye.MaxLength = 0
                        nod.Text = "Max Length = Infinite"
                    End If
                ElseIf nod.Tag = "DATE_FORMAT" Then
                    Dim d As Date
                    Dim ss As String
                    Dim fld As New fKeys
                    fld.CloseFlag.Text = ""
                    'Show Different Prompt for CCEXPY
                    If nod.Parent.Text = "Credit Card Exp Year" Then
                        fld.Text = "Enter Year Format"
                        fld.lblMessage.Text = "Format: YYYY=2005 or YY=05"
                    Else
                        fld.Text = "Enter Date Format"
                        fld.lblMessage.Text = ""
                    End If

                    fld.AllowSpecial = True
                    fld.ShowDialog()
                    ' The format is kept only when fKeys leaves CloseFlag.Text empty. Formatting
                    ' the current time tests it first, and a format that makes ToString throw is
                    ' dropped without a message.
                    If fld.CloseFlag.Text = "" Then
                        Try
                            d = Now
                            ss = d.ToString(fld.txMax.Text)
                            mye.DateFormat = fld.txMax.Text
                            nod.Text = "Date Format = (" & mye.DateFormat & ")"
                        Catch
                        End Try
                    End If
                End If
                m_Saved = False
            Catch
            End Try
        End If
    End Sub

    Private Sub tvOut_MouseUp(sender As Object, e As MouseEventArgs) Handles tvOut.MouseUp
        Application.DoEvents()
        ' A right click selects the node under the pointer. The menu shows only when that node's
        ' Tag casts to MacroElement. A child node's string Tag makes the cast throw, so it is only
        ' selected. On empty space GetNodeAt returns Nothing, the access throws, and the selection
        ' is cleared.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim tmpnode As TreeNode
            Dim tmpelem As MacroElement
            Try
                tmpelem = CType(tvOut.GetNodeAt(New System.Drawing.Point(e.X, e.Y)).Tag, MacroElement)
                tvOut.SelectedNode = tvOut.GetNodeAt(New System.Drawing.Point(e.X, e.Y))
                mnuElements.Show(tvOut, New System.Drawing.Point(e.X, e.Y))
            Catch EX As Exception
                tvOut.SelectedNode = tvOut.GetNodeAt(New System.Drawing.Point(e.X, e.Y))
            End Try
        End If
    End Sub

    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemove.Click
        If MsgBox("Do you want to remove the selected element?          ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Remove Element?") = MsgBoxResult.Yes Then
            ' The node is removed together with its child setting nodes. The menu that leads here
            ' is shown only after tvOut_MouseUp selects a node.
            tvOut.SelectedNode.Remove()
            m_Saved = False
        End If
    End Sub

    ''' <summary>
    ''' Choosing Yes saves; if SaveMacro exits early (no alias, or the save dialog was cancelled)
    ''' the close is cancelled, so the edits are not lost.
    ''' </summary>
    Private Sub cMacro_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim result As MsgBoxResult
        ' Choosing No closes the form without saving.
        If m_Saved = False Then
            result = MsgBox("The current macro has not been saved. Do you want to save it now?", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel)
            Select Case result
                Case MsgBoxResult.Yes
                    Call SaveMacro()
                    e.Cancel = Not m_Saved
                Case MsgBoxResult.Cancel
                    e.Cancel = True
            End Select
        End If
        ' The global is cleared even when the close is cancelled, and it is set again only by the
        ' next Activated event.
        gActiveMacro = Nothing
    End Sub

    Private Sub tvOut_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvOut.DragOver
        ' Uses the same "~~" test as tvOut_DragDrop, so a reorder shows the Move cursor and a new
        ' element shows Copy.
        If InStr(CType(e.Data.GetData(DataFormats.Text), String), "~~") Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub cMacro_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Publishes this form as the active macro and pushes its type to fMain. gCurrentType gets
        ' the type's integer value as text; for example, an ItemType whose value is 2 gives "2".
        gActiveMacro = Me
        fMain.LayoutType = _MacroType
        gCurrentType = CStr(CType(_MacroType, Int32))
    End Sub

    Private Sub pbAlias_MouseEnter(sender As Object, e As EventArgs) Handles pbAlias.MouseEnter
        ' Images 13, 14 and 15 of IG1 give the alias button its normal, hover and pressed looks.
        pbAlias.Image = IG1.Images(14)
    End Sub
    Private Sub pbAlias_MouseLeave(sender As Object, e As EventArgs) Handles pbAlias.MouseLeave
        pbAlias.Image = IG1.Images(13)
    End Sub
    Private Sub pbAlias_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles pbAlias.MouseDown
        pbAlias.Image = IG1.Images(15)
    End Sub

    Private Sub pbAlias_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles pbAlias.MouseUp
        pbAlias.Image = IG1.Images(13)
    End Sub

    Private Sub pbAlias_Click(sender As Object, e As EventArgs) Handles pbAlias.Click
        pbAlias.Image = IG1.Images(13)
        Application.DoEvents()
        ' The button is redrawn and DoEvents lets the paint happen before the modal alias dialog
        ' opens.
        Me.AliasWindow()
    End Sub

    Private Sub tvOut_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvOut.ItemDrag
        'Init a drag operation
        tvOut.DoDragDrop("~~" & e.Item.index, DragDropEffects.All)
    End Sub

    Private Sub tvOut_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvOut.DragEnter
        'Collapse all nodes upon entering.
        Dim nd As TreeNode
        ' With every node collapsed, no child nodes are visible, so GetNodeAt in tvOut_DragDrop
        ' can only return top-level nodes.
        For Each nd In tvOut.Nodes
            nd.Collapse()
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Does the same edits as tvOut_DoubleClick, but marks the macro unsaved before any dialog
    ''' opens, even when nothing ends up changed.
    ''' </summary>
    Private Sub mnuModify_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuModify.Click
        If tvOut.SelectedNode Is Nothing Then Exit Sub
        m_Saved = False
        Application.DoEvents()
        Dim nod As TreeNode = tvOut.SelectedNode
        Dim frm As New fKeys
        If nod.Parent Is Nothing Then
            If Not nod.Tag Is Nothing Then
                Dim mye As MacroElement = CType(nod.Tag, MacroElement)
                Select Case mye.Value
                    Case "[SHIFT]"
                        With frm
                            .txMax.MaxLength = 1
                            .AllowSpecial = False
                            .txMax.Text = mye.Modifier
                            .ShowDialog()
                            If .txMax.Text.Length > 0 Then
                                mye.Modifier = .txMax.Text
                                nod.Text = "Shift + " & mye.Modifier
                            End If
                        End With
                    Case "[CTRL]"
                        With frm
                            .txMax.MaxLength = 1
                            .AllowSpecial = False
                            .txMax.Text = mye.Modifier
                            .ShowDialog()
                            If .txMax.Text.Length > 0 Then
                                mye.Modifier = .txMax.Text
                                nod.Text = "Control + " & mye.Modifier
                            End If
                        End With
                    Case "[ALT]"
                        With frm
                            .txMax.MaxLength = 1
                            .AllowSpecial = False
                            .txMax.Text = mye.Modifier
                            .ShowDialog()
                            If .txMax.Text.Length > 0 Then
                                mye.Modifier = .txMax.Text
                                nod.Text = "Alt + " & mye.Modifier
                            End If
                        End With
                    Case "[STATIC]"
                        With frm
                            .txMax.MaxLength = 0
                            .AllowSpecial = True
                            .txMax.Text = mye.Modifier
                            .ShowDialog()
                            If mMain.IsThisASave Then
                                mye.Modifier = .txMax.Text
                                nod.Text = "Normal Text (" & mye.Modifier & ")"
                            End If
                        End With
                End Select
            End If
        Else
            Try
                Dim mye As MacroElement = CType(nod.Parent.Tag, MacroElement)
                If nod.Tag = "TAB_MODE" Then
                    Select Case mye.TabMode
                        Case TabModeEnum.Tab_Allways : mye.TabMode = TabModeEnum.Tab_Never : nod.Text = "Tab Mode = Never"
                        Case TabModeEnum.Tab_Never : mye.TabMode = TabModeEnum.Tab_On_TooShort : nod.Text = "Tab Mode = If < MaxLength"
                        Case TabModeEnum.Tab_On_TooShort : mye.TabMode = TabModeEnum.Tab_Allways : nod.Text = "Tab Mode = Always"
                    End Select
                ElseIf nod.Tag = "KEY_DELAY" Then
                    Dim fld As New fTimer
                    fld.LoadTime(mye.KeyDelay)
                    fld.ShowDialog()
                    mye.KeyDelay = fld.TrackBar1.Value
                    nod.Text = "Key Delay = " & mye.KeyDelay & " ms"
                ElseIf nod.Tag = "MAX_LENGTH" Then
                    Dim fld As New fMaxLen
                    fld.scNum.Value = mye.MaxLength
                    fld.ShowDialog()
                    If IsNumeric(fld.txMax.Text) Then
                        Dim intMaxLen As Int16 = CInt(fld.txMax.Text)
                        mye.MaxLength = intMaxLen
                        nod.Text = "Max Length = " & intMaxLen
                    ElseIf fld.txMax.Text = "" Or fld.txMax.Text = "Infinite" Then
                        mye.MaxLength = 0
                        nod.Text = "Max Length = Infinite"
                    End If
                ElseIf nod.Tag = "DATE_FORMAT" Then
                    Dim d As Date
                    Dim ss As String
                    Dim fld As New fKeys
                    fld.CloseFlag.Text = ""
                    'Show Different Prompt for CCEXPY
                    If nod.Parent.Text = "Credit Card Exp Year" Then
                        fld.Text = "Enter Year Format"
                        fld.lblMessage.Text = "Format: YYYY=2005 or YY=05"
                    Else
                        fld.Text = "Enter Date Format"
                        fld.lblMessage.Text = ""
                    End If

                    fld.AllowSpecial = True
                    fld.ShowDialog()
                    If fld.CloseFlag.Text = "" Then
                        Try
                            d = Now
                            ss = d.ToString(fld.txMax.Text)
                            mye.DateFormat = fld.txMax.Text
                            nod.Text = "Date Format = (" & mye.DateFormat & ")"
                        Catch
                        End Try
                    End If
                End If
            Catch
            End Try
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Picks the tab image for a macro type; any other type keeps the previous index. Only tab
    ''' pages created later by CreateTabCntrl use it.
    ''' </summary>
    Private Sub MyIcon(ByVal MacroType As ItemType)
        Select Case MacroType
            Case ItemType.DriversLicense : tabimgindex = 10
            Case ItemType.CreditCard : tabimgindex = 12
            Case ItemType.PlayersClub : tabimgindex = 13
        End Select
    End Sub

#Region "Macro Control"
    Public Sub CreateNew(ByVal MacroType As ItemType)
        ' For example, ItemType.CreditCard gives the title "New(CreditCard)". That non-empty title
        ' is what lets Load create the tab page.
        Me.Text = "New(" & MacroType.ToString & ")"
        tvOut.Nodes.Clear()
        _MacroType = MacroType
        MyIcon(_MacroType)
    End Sub

    ''' <summary>
    ''' Lets the user choose a macro file, then copies the file's alias and type into the form's
    ''' fields. The tree is rebuilt with Loaded set, so saved key delays are kept. Cancelling the
    ''' dialog closes the form.
    ''' </summary>
    Public Sub LoadMacroEx()
        Dim dlgox As New fOpenDialog
        Dim mye As MacroElement
        If dlgox.ShowDialog() = Windows.Forms.DialogResult.OK Then
            fMain.Cursor = Cursors.WaitCursor
            Application.DoEvents()
            Dim myio As System.IO.TextReader
            ' The file text read here into res is not used afterwards; MacroObject is built from
            ' the path.
            myio = New System.IO.StreamReader(dlgox.ResultPath)
            Dim res As String = myio.ReadToEnd
            myio.Close()
            g_Macro = dlgox.ResultPath
            m_Mac = New MacroObject(g_Macro)
            'Set the Macro Alias
            Select Case m_Mac.Settings.MatchType
                Case MatchTypeEnum.Titlebar
                    _WinText = m_Mac.Settings.WindowText
                    _WinClass = m_Mac.Settings.WindowClass
                    _MatchClass = m_Mac.Settings.MatchClass
                    _MatchGraphic = False
                    _MatchTitlebar = True
                Case MatchTypeEnum.Window_Region
                    _WinText = ""
                    _WinClass = ""
                    _MatchClass = False
                    _MatchGraphic = True
                    _MatchTitlebar = False
                    _MatchGraphicArea = m_Mac.Settings.WindowRegion
                    _MatchImageDelta = New cEImage(m_Mac.Settings.MatchImageDelta)
                    _MatchImage = New cEImage(m_Mac.Settings.MatchImage)
            End Select
            _MacroType = CType(m_Mac.Settings.Type, ItemType)
            gCurrentType = CStr(CType(m_Mac.Settings.Type, Int32))
            tvOut.Nodes.Clear()
            Me.Text = StripName(g_Macro)
            MyIcon(_MacroType)
            ' Only the three listed types change fMain's layout; any other type leaves the current
            ' layout.
            Select Case _MacroType
                Case ItemType.DriversLicense
                    fMain.LayoutType = ItemType.DriversLicense
                Case ItemType.CreditCard
                    fMain.LayoutType = ItemType.CreditCard
                Case ItemType.PlayersClub
                    fMain.LayoutType = ItemType.PlayersClub
            End Select
            ' Nothing entries are skipped. The default Index of 0 appends, so the file order is
            ' kept.
            For Each mye In m_Mac.Elements
                If Not mye Is Nothing Then
                    RenderElement(mye, Loaded:=True)
                    Application.DoEvents()
                End If
            Next
            'Create tab control
            CreateTabCntrl()
            fMain.Cursor = Cursors.Arrow
            Application.DoEvents()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds the tree node or nodes for one element and inserts them at Index. Key elements (Tab,
    ''' Home, Enter, paging, F-keys, modifiers, Space, static text) become single nodes. Every other
    ''' tag is treated as a field and gets child nodes for its settings. It also overwrites some of
    ''' the element's settings, as described below.
    ''' </summary>
    Private Sub RenderElement(ByVal Element As MacroElement, Optional ByVal Expand As Boolean = False, Optional ByVal Index As Integer = 0, Optional ByVal Loaded As Boolean = False)
        Dim ss As String
        Dim nField As Short
        Dim nTrack As Short
        ' Slots: 0 tab mode, 1 key delay, 2 max length, 3 date format. Slot 3 is filled only for
        ' date tags.
        Dim nodeArray(3) As TreeNode
        ' The display name comes from GetItemDetails. Key cases overwrite it, and track tags
        ' overwrite it in the field case. A tag GetItemDetails does not list gets an empty name.
        Dim MainNode As New TreeNode(GetItemDetails(Element.Value).Name)
        ' An Index of 0 means append, so this routine cannot insert at the very top.
        ' An index above Count (such as Count + 1) also appends; Mono's TreeNodeCollection.Insert
        ' does not clamp it, so it is clamped here.
        If Index = 0 Or Index > tvOut.Nodes.Count Then Index = tvOut.Nodes.Count
        With MainNode
            .Tag = Element
            .ImageIndex = 1
            .SelectedImageIndex = 1
        End With
        ' A new element gets its KeyDelay here: keys get 0, fields get 20, and STATIC keeps 20
        ' because its case never resets it. An element Loaded from a macro file keeps the KeyDelay
        ' it was saved with, except keys, which always get 0. Key elements are also forced to
        ' Tab_Never.
        If Not Loaded Then Element.KeyDelay = 20
        Select Case Element.Value
            Case "[TAB]"
                MainNode.Text = "Tab"
                Element.TabMode = TabModeEnum.Tab_Never
                Element.KeyDelay = 0
                MainNode.Tag = Element
                tvOut.Nodes.Insert(Index, MainNode)
            Case "[HOME]"
                MainNode.Text = "Home"
                Element.KeyDelay = 0
                Element.TabMode = TabModeEnum.Tab_Never
                MainNode.Tag = Element
                tvOut.Nodes.Insert(Index, MainNode)
            Case "[ENT]"
                MainNode.Text = "Enter"
                Element.KeyDelay = 0
                Element.TabMode = TabModeEnum.Tab_Never
                MainNode.Tag = Element
                tvOut.Nodes.Insert(Index, MainNode)
            Case "[PGUP]"
                MainNode.Text = "Page Up"
                Element.KeyDelay = 0
                Element.TabMode = TabModeEnum.Tab_Never
                MainNode.Tag = Element
                tvOut.Nodes.Insert(Index, MainNode)
            Case "[PGDN]"
                MainNode.Text = "Page Down"
                Element.KeyDelay = 0
                Element.TabMode = TabModeEnum.Tab_Never
                MainNode.Tag = Element
                tvOut.Nodes.Insert(Index, MainNode)
            ' Brackets are stripped for the label, so "[F5]" shows as "F5".
            Case "[F1]", "[F2]", "[F3]", "[F4]", "[F5]", "[F6]", "[F7]", "[F8]", "[F9]", "[F10]", "[F11]", "[F12]", "[F13]", "[F14]", "[F15]", "[F16]", "[F17]", "[F18]", "[F19]", "[F20]", "[F21]", "[F22]", "[F23]", "[F24]"
                ss = Element.Value
                Element.KeyDelay = 0
                ss = ss.Replace("[", "")
                ss = ss.Replace("]", "")
                MainNode.Text = ss
                Element.TabMode = TabModeEnum.Tab_Never
                MainNode.Tag = Element
                tvOut.Nodes.Insert(Index, MainNode)
            Case "[SHIFT]"
                Element.KeyDelay = 0
                Element.TabMode = TabModeEnum.Tab_Never
                MainNode.Tag = Element
                If Element.Modifier = "" Then
                    MainNode.Text = "Shift + Key"
                Else
                    MainNode.Text = "Shift + " & Element.Modifier
                End If
                tvOut.Nodes.Insert(Index, MainNode)
            Case "[ALT]"
                Element.KeyDelay = 0
                Element.TabMode = TabModeEnum.Tab_Never
                MainNode.Tag = Element
                If Element.Modifier = "" Then
                    MainNode.Text = "Alt + Key"
                Else
                    MainNode.Text = "Alt + " & Element.Modifier
                End If
                tvOut.Nodes.Insert(Index, MainNode)
            Case "[CTRL]"
                Element.KeyDelay = 0
                Element.TabMode = TabModeEnum.Tab_Never
                MainNode.Tag = Element
                If Element.Modifier = "" Then
                    MainNode.Text = "Control + Key"
                Else
                    MainNode.Text = "Control + " & Element.Modifier
                End If
                tvOut.Nodes.Insert(Index, MainNode)
            Case "[SP]"
                Element.KeyDelay = 0
                MainNode.Text = "Space"
                Element.TabMode = TabModeEnum.Tab_Never
                MainNode.Tag = Element
                tvOut.Nodes.Insert(Index, MainNode)
            Case "[STATIC]"
                ' The text is set twice. It ends as "Normal Text", or "Normal Text(abc)" when the
                ' modifier is "abc". STATIC gets no child nodes, so its delay is not shown.
                MainNode.Text = "Space"
                Element.TabMode = TabModeEnum.Tab_Never
                MainNode.Text = "Normal Text"
                If Element.Modifier <> "" Then MainNode.Text &= "(" & Element.Modifier & ")"
                MainNode.Tag = Element
                tvOut.Nodes.Insert(Index, MainNode)
            Case Else
                If Not Loaded Then Element.KeyDelay = 20
                ' The raw-track tags are tested before the general "[T" pattern, which would also
                ' match them.
                If InStr(Element.Value, "[T1RAW]") Then
                    MainNode.Text = "Track 1 Raw Data"
                ElseIf InStr(Element.Value, "[T2RAW]") Then
                    MainNode.Text = "Track 2 Raw Data"
                ElseIf InStr(Element.Value, "[T3RAW]") Then
                    MainNode.Text = "Track 3 Raw Data"
                ElseIf InStr(Element.Value, "[T") Then
                    ' "[T2F3]" loses "[T", "F" and "]" to give "23": track 2 from the first
                    ' character, field 3 from the last. Only those two characters are read.
                    ss = Element.Value.Replace("[T", "")
                    ss = ss.Replace("F", "")
                    ss = ss.Replace("]", "")
                    nTrack = CType(Microsoft.VisualBasic.Left(ss, 1), Int16)
                    nField = CType(Microsoft.VisualBasic.Right(ss, 1), Int16)
                    MainNode.Text = "Track " & nTrack & " Field " & nField
                End If
                ' The main node goes into the tree before its children are added. The children are
                ' attached to the node object, so they appear under it all the same.
                tvOut.Nodes.Insert(Index, MainNode)
                nodeArray(0) = New TreeNode
                nodeArray(0).Tag = "TAB_MODE"
                nodeArray(0).ImageIndex = 1
                nodeArray(0).SelectedImageIndex = 1
                Select Case Element.TabMode
                    Case TabModeEnum.Tab_Allways : nodeArray(0).Text = "Tab Mode = Always"
                    Case TabModeEnum.Tab_Never : nodeArray(0).Text = "Tab Mode = Never"
                    Case TabModeEnum.Tab_On_TooShort : nodeArray(0).Text = "Tab Mode = When < MaxLength"
                End Select
                nodeArray(1) = New TreeNode
                nodeArray(1).ImageIndex = 3
                nodeArray(1).SelectedImageIndex = 3
                nodeArray(1).Tag = "KEY_DELAY"
                ' A delay of 0, which loaded fields may carry, shows as None; the double-click
                ' edit relabels it in ms.
                If Element.KeyDelay > 0 Then
                    nodeArray(1).Text = "Key Delay = " & Element.KeyDelay
                Else
                    nodeArray(1).Text = "Key Delay = None"
                End If
                nodeArray(2) = New TreeNode
                nodeArray(2).ImageIndex = 1
                nodeArray(2).SelectedImageIndex = 1
                nodeArray(2).Tag = "MAX_LENGTH"
                If Element.MaxLength > 0 Then
                    nodeArray(2).Text = "Max Length = " & Element.MaxLength
                Else
                    nodeArray(2).Text = "Max Length = Infinite"
                End If
                ss = Element.Value
                Select Case ss
                    ' Only these five date tags get a Date Format child. Because it is added
                    ' first, it becomes the top child.
                    Case "[ID]", "[BD]", "[EX]", "[CD]", "[CCEXPY]"
                        nodeArray(3) = New TreeNode
                        With nodeArray(3)
                            .Text = "Date Format = (" & Element.DateFormat & ")"
                            .Tag = "DATE_FORMAT"
                            .ImageIndex = 1
                            .SelectedImageIndex = 1
                        End With
                        MainNode.Nodes.Add(nodeArray(3))
                End Select
                ' The children are added in the order tab mode, max length, key delay, so they
                ' show after any date child in that order.
                MainNode.Nodes.Add(nodeArray(0))
                MainNode.Nodes.Add(nodeArray(2))
                MainNode.Nodes.Add(nodeArray(1))
                m_LastNode = MainNode
        End Select
    End Sub

    ''' <summary>
    ''' Maps a tag to its display name and ItemType. An unlisted tag gives an empty name, and it and
    ''' [STATIC] both leave eType at the enum's zero value.
    ''' </summary>
    Private Function GetItemDetails(ByVal sTag As String) As ItemDetails
        Dim itm As ItemDetails
        Dim sName As String = ""
        Dim eType As ItemType
        Select Case sTag
            Case "[CD]" : sName = "Current Date" : eType = ItemType.Special
            Case "[TAB]" : sName = "Tab" : eType = ItemType.Special
            Case "[ENT]" : sName = "Enter" : eType = ItemType.Special
            Case "[PGUP]" : sName = "Page Up" : eType = ItemType.Special
            Case "[PGDN]" : sName = "Page Down" : eType = ItemType.Special
            Case "[HOME]" : sName = "Home" : eType = ItemType.Special
            Case "[SP]" : sName = "Space" : eType = ItemType.Special
            Case "[FN]" : sName = "First Name" : eType = ItemType.DriversLicense
            Case "[MN]" : sName = "Middle Name" : eType = ItemType.DriversLicense
            Case "[LN]" : sName = "Last Name" : eType = ItemType.DriversLicense
            Case "[A1]" : sName = "Address 1" : eType = ItemType.DriversLicense
            Case "[A2]" : sName = "Address 2" : eType = ItemType.DriversLicense
            Case "[CT]" : sName = "City" : eType = ItemType.DriversLicense
            Case "[ST]" : sName = "State" : eType = ItemType.DriversLicense
            Case "[Z1]" : sName = "Zip Code" : eType = ItemType.DriversLicense
            Case "[Z2]" : sName = "Zip Code Extender" : eType = ItemType.DriversLicense
            Case "[BD]" : sName = "Date Of Birth" : eType = ItemType.DriversLicense
            Case "[EX]" : sName = "Expiration Date" : eType = ItemType.DriversLicense
            Case "[AG]" : sName = "Age" : eType = ItemType.DriversLicense
            Case "[SS]" : sName = "Social Security Number" : eType = ItemType.DriversLicense
            Case "[SS1]" : sName = "S.S. First 3 Positions" : eType = ItemType.DriversLicense
            Case "[SS2]" : sName = "S.S. Middle 2 Positions" : eType = ItemType.DriversLicense
            Case "[SS3]" : sName = "S.S. Last 4 Positions" : eType = ItemType.DriversLicense
            Case "[HC]" : sName = "Hair Color" : eType = ItemType.DriversLicense
            Case "[EC]" : sName = "Eye Color" : eType = ItemType.DriversLicense
            Case "[ID]" : sName = "Issue Date" : eType = ItemType.DriversLicense
            Case "[WT]" : sName = "Weight" : eType = ItemType.DriversLicense
            Case "[HT]" : sName = "Height" : eType = ItemType.DriversLicense
            Case "[HTf]" : sName = "Height_Feet" : eType = ItemType.DriversLicense
            Case "[HTi]" : sName = "Height_Inch" : eType = ItemType.DriversLicense
            Case "[DL]" : sName = "Drivers License Number" : eType = ItemType.DriversLicense
            Case "[ED]" : sName = "Endorsment Code" : eType = ItemType.DriversLicense
            Case "[JC]" : sName = "Jurisdiction Code" : eType = ItemType.DriversLicense
            Case "[CC]" : sName = "Classification Code" : eType = ItemType.DriversLicense
            Case "[CCNAME]" : sName = "Credit Card Name" : eType = ItemType.CreditCard
            Case "[CCNUM]" : sName = "Credit Card Number" : eType = ItemType.CreditCard
            Case "[CCEXP]" : sName = "Credit Card Expiration" : eType = ItemType.CreditCard
            Case "[CCEXPM]" : sName = "Credit Card Exp Month" : eType = ItemType.CreditCard
            Case "[CCEXPY]" : sName = "Credit Card Exp Year" : eType = ItemType.CreditCard
            Case "[FIELD1]" : sName = "Account Number" : eType = ItemType.PlayersClub
            Case "[SHIFT]" : sName = "Shift + Key" : eType = ItemType.Special
            Case "[CTRL]" : sName = "Control + Key" : eType = ItemType.Special
            Case "[ALT]" : sName = "Alt + Key" : eType = ItemType.Special
            Case "[SX]" : sName = "Gender" : eType = ItemType.DriversLicense
            Case "[STATIC]" : sName = "Normal Text"
        End Select
        itm = New ItemDetails(sName, eType)
        Return itm
    End Function

    ''' <summary>
    ''' Writes the tree and the window alias to g_Macro. Ask forces the file dialog even when a path
    ''' exists. Every early exit leaves m_Saved as it was, which is what makes the Closing handler
    ''' cancel the close.
    ''' </summary>
    Public Sub SaveMacro(Optional ByVal Ask As Boolean = False)
        Application.DoEvents()
        ' A macro must have titlebar text or a graphic match before it can be saved.
        If _WinText = "" And Not _MatchGraphic Then MsgBox("This macro has not been assigned to a window. You must first use the -Alias to Window- menu option!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Save Warning") : Exit Sub
        If g_Macro = "" Or Ask Then
            With SaveDlg
                .InitialDirectory = gWorkspace & "Macros\"
                .Filter = "Extensible Markup Language (*.xml)|*.xml"
                .FileName = "Untitled Macro.xml"
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' Dir returns "" when the file does not exist; an existing file is deleted
                    ' before anything new is written.
                    If Dir(.FileName) <> "" Then System.IO.File.Delete(.FileName)
                    g_Macro = .FileName
                Else
                    Exit Sub
                End If
            End With
        End If
        ' The elements are rebuilt from the tree as it stands now, so reordered, removed and
        ' edited nodes all reach the file.
        Dim myelem() As MacroElement = BuildElemetArray(tvOut)
        m_Mac = New MacroObject()
        With m_Mac
            If _MatchTitlebar Then
                ' The titlebar settings take only text and class; _MatchClass is not passed here.
                .Settings = New MacroSettings(_WinText, _WinClass)
            ElseIf _MatchGraphic Then
                .Settings = New MacroSettings(_MatchImage.Data, _MatchImageDelta.Data, _MatchGraphicArea)
            End If
            .Settings.Type = _MacroType
            .Elements = myelem
            .FileName = g_Macro
            ' A failed write has shown its error; the macro stays unsaved.
            If Not .Save() Then Exit Sub
        End With
        Me.Text = StripName(g_Macro)
        ' This renames this form's own tab, selected or not.
        tabpg.Text = Me.Text
        m_Saved = True
        MsgBox("Macro sucessfully saved as " & mMain.StripPath(g_Macro) & "       ", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Macro Saved")
    End Sub
#End Region

#Region "Window Maniulation"
    ''' <summary>
    ''' Opens fScreen with the current alias and applies the user's choice only when fScreen reports
    ''' a valid screen. When neither match mode is set, the loop turns on titlebar mode and runs
    ''' once more, so a new macro opens in titlebar mode. That flag stays set even when the dialog
    ''' is cancelled.
    ''' </summary>
    Public Function AliasWindow() As Boolean
        Application.DoEvents()
        Dim frm As New fScreen
        Do
            If _MatchTitlebar Then
                frm.WindowText = _WinText
                frm.ClassName = _WinClass
                frm.MatchClass = _MatchClass
                Exit Do
            ElseIf _MatchGraphic Then
                frm.EImage = CType(_MatchImage.Image, Bitmap)
                frm.WindowRegion = _MatchGraphicArea
                Exit Do
            End If
            _MatchTitlebar = True
        Loop
        frm.ShowDialog()
        Application.DoEvents()
        If frm.ScreenValid Then
            ' A titlebar choice turns graphic matching off, and a graphic choice empties the
            ' titlebar fields. Only one mode is active after a change. The function returns True
            ' however the dialog ended.
            If frm.rdTitlebar.Checked Then
                _WinText = frm.lbWindowName.Text
                _WinClass = frm.lbClassName.Text
                _MatchClass = frm.chkClass.Checked
                _MatchTitlebar = True
                _MatchGraphic = False
            ElseIf frm.rdGraphic.Checked Then
                _MatchClass = False
                _WinText = ""
                _WinClass = ""
                _MatchTitlebar = False
                _MatchGraphic = True
                _MatchGraphicArea = frm.WindowRegion
                _MatchImage = New cEImage(frm.EImage)
                _MatchImageDelta = New cEImage(frm.ImageDataDelta)
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Clears only the titlebar data, leaving the mode flags and graphic data as they were.
    ''' Afterwards SaveMacro refuses to save unless a graphic match is set.
    ''' </summary>
    Public Function ClearWindowAlias() As Boolean
        _WinText = ""
        _WinClass = ""
        _MatchClass = False
        Return True
    End Function
#End Region

End Class
