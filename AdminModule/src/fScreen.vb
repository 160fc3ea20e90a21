' A dialog for choosing the window a macro targets, either by its title bar text (with an optional
' class name) or by a picked area of a screen grab. A caller builds it with one of two
' constructors or sets the properties, shows it, then reads the properties back and checks
' ScreenValid. Clicking Choose starts a timer; when it fires, the first foreground window that is
' not this dialog is read once. In title mode its text and class are stored; in graphic mode a
' grab goes to fScreenGx for an area. OK scans the other macro files and closes only if none
' already uses the title.
Imports System.Text

Public Class fScreen

    Public WinName As String                    'Name of a Window
    Public WinClass As String                   'Name of Window's class

    ''' <summary>
    ''' Set True only by cmdOk when the title is free; reset on Load, by Cancel and on a rejected
    ''' title. Exposed as ScreenValid.
    ''' </summary>
    Public Valid As Boolean
    Public ImageData As Bitmap
    ''' <summary>
    ''' Filled only from fScreenGx after an area is accepted in graphic mode.
    ''' </summary>
    Public ImageDataDelta As Bitmap
    Public ImageRectangle As Rectangle

    Public Sub New()

        InitializeComponent()

    End Sub

    Public Sub New(ByVal WindowText As String, ByVal ClassName As String, ByVal MatchClass As Boolean)

        InitializeComponent()

        'DISPLAY WINDOW INFORMATION

        lbWindowName.Text = WindowText
        lbClassName.Text = ClassName
        chkClass.Checked = MatchClass

        'ALIAS VALUES

        WinName = WindowText
        WinClass = ClassName

        'DEFAULT: ALL CHARACTERS

        UD1.Maximum = Len(WinName)
        UD1.Value = Len(WinName)

        If MatchClass Then

            lbClassName.BackColor = Color.White

        Else


            lbClassName.BackColor = Color.LightGray

        End If

        cmdOk.Enabled = True
        Exit Sub

    End Sub

    ''' <summary>
    ''' Graphic-mode constructor: with an empty name UD1 is pinned to 0..0. Checking rdGraphic also
    ''' runs rdGraphic_CheckedChanged, which clears WinName again.
    ''' </summary>
    Public Sub New(ByVal Image As Bitmap, ByVal WindowRegion As Rectangle)

        InitializeComponent()

        'DISPLAY WINDOW INFORMATION

        lbWindowName.Text = ""
        lbClassName.Text = ""
        chkClass.Checked = False

        'ALIAS VALUES

        WinName = ""
        WinClass = ""

        'DEFAULT: ALL CHARACTERS

        UD1.Maximum = Len(WinName)
        UD1.Value = Len(WinName)
        rdGraphic.Checked = True

        ImageRectangle = WindowRegion
        ImageData = Image


        lbClassName.BackColor = Color.LightGray

        cmdOk.Enabled = True

        Exit Sub

    End Sub

    ''' <summary>
    ''' The alias settings fMacro hands in and reads back: what the two constructors above fill.
    ''' </summary>
    Public Property WindowText() As String
        Get
            Return WinName
        End Get
        Set(ByVal value As String)
            ' Keeps the same order as the title constructor: Maximum before Value. Changing Value
            ' then redraws the shortened label through UD1_ValueChanged.
            lbWindowName.Text = value
            WinName = value
            UD1.Maximum = Len(WinName)
            UD1.Value = Len(WinName)
            cmdOk.Enabled = True
        End Set
    End Property

    Public Property ClassName() As String
        Get
            Return WinClass
        End Get
        Set(ByVal value As String)
            lbClassName.Text = value
            WinClass = value
        End Set
    End Property

    Public Property MatchClass() As Boolean
        Get
            Return chkClass.Checked
        End Get
        Set(ByVal value As Boolean)
            chkClass.Checked = value
            lbClassName.BackColor = IIf(value, Color.White, Color.LightGray)
        End Set
    End Property

    Public Property EImage() As Bitmap
        Get
            Return ImageData
        End Get
        Set(ByVal value As Bitmap)
            ' If rdGraphic was not already checked, this runs rdGraphic_CheckedChanged, which
            ' blanks WinName and its label. Setting EImage after WindowText therefore wipes the
            ' title.
            rdGraphic.Checked = True
            ImageData = value
            cmdOk.Enabled = True
        End Set
    End Property

    Public Property WindowRegion() As Rectangle
        Get
            Return ImageRectangle
        End Get
        Set(ByVal value As Rectangle)
            ImageRectangle = value
        End Set
    End Property

    Public ReadOnly Property ScreenValid() As Boolean
        Get
            Return Valid
        End Get
    End Property

    ''' <summary>
    ''' Fires after the UD2 delay. While this dialog is still foreground it does nothing and keeps
    ''' waiting. The first other valid handle stops the timer and re-enables Choose, so each Choose
    ''' click yields one pick.
    ''' </summary>
    Private Sub tmrScreen_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrScreen.Tick

        '*****************************
        'Get Handle of Foreground Window
        '*****************************

        Dim mHandle As Integer
        Dim fHandle As Integer

        fHandle = Core.GetForegroundWindow()
        mHandle = Me.Handle.ToInt32

        '*****************************
        'If that handle is not our window
        'we are in unfound territory
        '*****************************

        If Not fHandle = mHandle Then

            '*****************************
            'If window found is a valid handle
            '*****************************

            If fHandle > 0 Then

                tmrScreen.Enabled = False
                cmdChoose.Enabled = True

                If rdTitlebar.Checked = True Then

                    '*****************************
                    'We have a layout of 255 bytes
                    '*****************************

                    Dim WindowText As Text.StringBuilder
                    ' GetWindowText is given a 255-character buffer, so longer titles come back
                    ' cut short.
                    WindowText = New StringBuilder(255)
                    Core.GetWindowText(fHandle, WindowText, 255)

                    '*****************************
                    'Display Window Text
                    '*****************************

                    WinName = WindowText.ToString

                    Dim lpClassName As Text.StringBuilder
                    lpClassName = New StringBuilder(255)
                    Core.GetClassName(fHandle, lpClassName, 255)

                    ' The class is only captured when the box is checked. Otherwise WinClass keeps
                    ' its value, which the unchecking handler has already set to "".
                    If chkClass.Checked = True Then
                        WinClass = lpClassName.ToString
                        lbClassName.Text = WinClass
                    End If

                    lbWindowName.Text = WinName

                    'FIND OUT HOW MANY MATCH CHARS POSSIBLE FOR THIS WINDOW NAME
                    UD1.Minimum = 0
                    ' Minimum, then Maximum, then Value, so Value never falls outside the range. A
                    ' title of "Untitled - Notepad" gives 0..18 with 18 selected.
                    UD1.Maximum = WinName.Length
                    UD1.Value = WinName.Length

                    cmdOk.Enabled = True

                ElseIf rdGraphic.Checked = True Then
                    'PICK WINDOW AREA

                    'GET SCREEN CAPTURE
                    '*****************************

                    Dim mbmp As Bitmap

                    mbmp = mWinHelper.Grab_Window(fHandle)

                    'SHOW GUI (PASS GRAB AS BITMAP - NOT AS STREAM)
                    '*****************************

                    Dim GUI As fScreenGx
                    GUI = New fScreenGx
                    GUI.Image = mbmp
                    ' Shown modally over this form, so the tick handler waits here until the area
                    ' dialog is closed.
                    GUI.ShowDialog(Me)

                    'VALIDATE ANSWER

                    If GUI.RectangleValid = True Then
                        ImageData = GUI.Image
                        ImageRectangle = GUI.RectangleData
                        ImageDataDelta = GUI.ImageDelta
                    Else
                        mbmp.Dispose()
                    End If
                    GUI.Dispose()

                End If


            End If

        End If

    End Sub

    Private Sub chkClass_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkClass.CheckStateChanged

        If chkClass.Checked = False Then
            lbClassName.BackColor = Color.LightGray
            lbClassName.Text = ""
            WinClass = ""
        Else
            lbClassName.BackColor = Color.White
        End If

    End Sub

    Private Sub UD1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UD1.ValueChanged

        ' Only the first UD1.Value characters are shown. "Untitled - Notepad" with 8 displays
        ' "Untitled" and the label reads "Match 8 characters". The label text is what cmdFind
        ' searches for.
        lbWindowName.Text = Strings.Left(WinName, UD1.Value)
        If UD1.Value = UD1.Maximum Then
            lbMatch.Text = "Match all characters"
        Else
            lbMatch.Text = "Match " & CStr(UD1.Value) & " characters"
        End If

    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click

        Dim WindowTitle As String
        ' Searches by the displayed and possibly shortened label text, not by the full WinName.
        WindowTitle = lbWindowName.Text
        Dim WindowHandle As Integer
        WindowHandle = mWinHelper.FindWindowByTitle(WindowTitle)
        Core.BringWindowToTop(WindowHandle)
        Exit Sub

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        WinClass = ""
        WinName = ""
        ' Unchecking also fires chkClass_CheckStateChanged, which blanks the class label.
        chkClass.Checked = False
        Valid = False
        Me.Close()
        Exit Sub

    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click

        ' Valid is raised first and lowered again if the title is taken, so it stays True only
        ' when the form closes here.
        Valid = True
        ' The check uses the full WinName, not the shortened prefix. A rejected title is not valid
        ' and leaves the dialog open for another pick.
        If HasTitleBeenUsed(WinName) = True Then
            MsgBox("That Window has already been used in another macro. Please select a different Window.", MsgBoxStyle.Critical, "Macro Designer")
            ' Only the label is cleared; WinName keeps the rejected title until another window is
            ' picked.
            lbWindowName.Text = ""
            Valid = False

        Else
            Me.Close()
        End If

    End Sub

    Private Sub cmdArea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArea.Click

        Dim GUI As fScreenGx
        GUI = New fScreenGx
        GUI.Image = ImageData
        GUI.RectangleData = ImageRectangle
        GUI.ShowDialog()

    End Sub



    Private Sub cScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Valid = False
    End Sub

    Private Sub cmdChoose_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChoose.Click

        ' Disabled so a second pick cannot be started while the timer runs; the tick handler
        ' enables it again after a window is taken.
        cmdChoose.Enabled = False
        tmrScreen.Enabled = True
    End Sub

    Private Sub UD2_ValueChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UD2.ValueChanged
        If UD2.Value <> 1 Then
            lbDelay.Text = "Wait " & UD2.Value.ToString & " seconds"
        Else
            lbDelay.Text = "Wait 1 second"
        End If

        ' Seconds become milliseconds: 3 gives an interval of 3000.
        tmrScreen.Interval = (UD2.Value * 1000)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' If ClearWindowAlias throws, the error is swallowed and the label and WinName below it
        ' are left unchanged.
        Try
            gActiveMacro.ClearWindowAlias()
            lbWindowName.Text = ""
            WinName = ""
        Catch
        End Try


    End Sub

    ''' <summary>
    ''' Reads Configuration.xml from the startup folder and takes MacroFolder from the first
    ''' Settings row. It then loads each .xml file in that folder other than the active macro's own
    ''' file. A title counts as used when a title-bar macro of the current type has exactly this
    ''' WindowText. The loop does not stop at the first hit; the result only says whether any file
    ''' matched.
    ''' </summary>
    Public Function HasTitleBeenUsed(ByVal _Title As String) As Boolean

        Dim mdsGlobal As DataSet
        mdsGlobal = New DataSet("Global")
        mdsGlobal.ReadXml(Application.StartupPath & "\Configuration.xml")

        Dim _strMacro As String
        Dim _MacroFolderPath As String
        _MacroFolderPath = CStr(mdsGlobal.Tables("Settings").Rows(0).Item("MacroFolder"))
        Dim _dbFoundMacros() As String = System.IO.Directory.GetFiles(_MacroFolderPath)
        Dim _blHasTitleBeenUsed As Boolean = False
        Dim _Macro As MacroObject
        For Each _strMacro In _dbFoundMacros
            If (System.IO.File.Exists(_strMacro)) = True Then
                ' EndsWith is case-sensitive here, so a file ending ".XML" is not checked.
                ' Excluding g_Macro keeps the macro being edited from matching itself.
                If _strMacro.EndsWith(".xml") And Not gActiveMacro.g_Macro = _strMacro Then

                    ' A file that does not read as a macro is skipped.
                    Try
                        _Macro = New MacroObject(_strMacro)
                    Catch
                        Continue For
                    End Try

                    ' The stored Type is compared against gCurrentType converted to Double, so
                    ' macros of other types may reuse the same title.
                    If _Macro.Settings.MatchType = MatchTypeEnum.Titlebar And _Macro.Settings.Type = CDbl(gCurrentType) Then
                        If _Macro.Settings.WindowText = _Title Then
                            _blHasTitleBeenUsed = True
                        End If
                    End If
                End If
            End If
        Next

        mdsGlobal.Dispose()
        mdsGlobal = Nothing

        HasTitleBeenUsed = _blHasTitleBeenUsed

    End Function

    ''' <summary>
    ''' Runs both when the option is checked and when it is unchecked, so switching mode in either
    ''' direction clears the captured title.
    ''' </summary>
    Private Sub rdGraphic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdGraphic.CheckedChanged
        WinName = ""
        lbWindowName.Text = ""
    End Sub
End Class
