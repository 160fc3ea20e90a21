Imports System.Collections.Generic
Imports System.Data
Imports System.Diagnostics
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports AdminModule

' The macro designer ("Macro Designer.exe"). The start runs as its own process in a copy of the
' install folder (message boxes answered with xdotool); its licence check refuses, so the other
' tests begin behind it: they create the forms in this process and call the code the check guards.
' Message boxes are noted and closed, or answered with the button named in Answer; another modal
' dialog is handed to OnDialog.
Public Class AdminModuleTests
    Implements IDisposable

    Private ReadOnly Bin As String = Application.StartupPath
    Private ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "admin-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Kept As New KeptFiles(Path.Combine(Bin, "Configuration.xml"), Path.Combine(Bin, "player.spec.xml"))
    Private ReadOnly Messages As New List(Of String)
    Private ReadOnly Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private WithEvents Closer As New Timer With {.Interval = 100}
    Private OnDialog As Action(Of Form)
    Private Answer As String

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Work, "Macros"))
        mMain.gWorkspace = Work & "/"
        Closer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Closer.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If TypeOf f Is fMain Or TypeOf f Is fMacro Or TypeOf f Is fSettings Then f.Dispose()
        Next
        mMain.gActiveMacro = Nothing
        Kept.Dispose()
        ' The designer's workspace (C:\ProgramData\...) is a folder name with backslashes here.
        Process.Start("rm", "-rf " & Work).WaitForExit()
    End Sub

    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not (f.Modal And f.Visible) Then Continue For
            Dim text As FieldInfo = f.GetType().GetField("msgbox_text", Flags)
            If text IsNot Nothing Then
                Messages.Add(CStr(text.GetValue(f)))
                Dim button As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answer)
                ' Clicked after this tick, as what the click opens needs the timer.
                If button IsNot Nothing Then f.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick)) Else f.Close()
            ElseIf OnDialog IsNot Nothing Then
                OnDialog(f)
            End If
        Next
    End Sub

    ' The main form Core.Main runs (the default instance fMacro reaches), its field tree filled as
    ' its Load does once the licence is accepted. Shown only with Load (the licence check, which
    ' ends the process) taken off, so that macros can open in it.
    Private Function MainForm(Optional ByVal Shown As Boolean = False) As fMain
        Dim main As fMain = Global.AdminModule.My.MyProject.Forms.fMain
        GetType(fMain).GetMethod("FillTypes", Flags).Invoke(main, Nothing)
        If Shown Then
            GetType(Form).GetEvent("Load").RemoveEventHandler(main, [Delegate].CreateDelegate(GetType(EventHandler), main, "cMain_Load"))
            main.Show()
        End If
        Return main
    End Function

    ' The install folder's Configuration.xml names this class's macro folder.
    Private Sub WriteMacroFolder()
        File.WriteAllText(Path.Combine(Bin, "Configuration.xml"), "<Global><Settings><MacroFolder>" & Path.Combine(Work, "Macros") & "</MacroFolder></Settings></Global>")
    End Sub

    Private Sub WriteSpec(ByVal TargetFields As String)
        File.WriteAllText(Path.Combine(Bin, "player.spec.xml"), "<player><Spec><Type>Fixed</Type><Fixed>1:8|9:10</Fixed>" &
            "<Separators>=</Separators><TargetFields>" & TargetFields & "</TargetFields></Spec></player>")
    End Sub

    Private Function Call_(ByVal Target As Object, ByVal Method As String, ParamArray Args() As Object) As Object
        Return Target.GetType().GetMethod(Method, Flags).Invoke(Target, Args)
    End Function

    <Fact> Public Sub FieldTreeFollowsTheMacroTypeWithPlayersFieldsFromTheSpec()
        WriteSpec("PID:Player Id|PLV:Player Level")
        Dim main As fMain = MainForm()
        main.LayoutType = ItemType.DriversLicense
        Assert.Equal(New String() {"Drivers License Data", "Keyboard Keys"}, main.tvFields.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
        Assert.Equal("[FN]", main.tvFields.Nodes(0).Nodes(0).Tag)
        main.LayoutType = ItemType.CreditCard
        Assert.Equal("Credit Card Fields", main.tvFields.Nodes(0).Text)
        main.LayoutType = ItemType.PlayersClub
        Assert.Equal(New String() {"[PID]:Player Id", "[PLV]:Player Level"},
                     main.tvFields.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Tag & ":" & n.Text).ToArray())
        main.LayoutType = ItemType.Special
        Assert.Equal(1, main.tvFields.Nodes.Count)
        ' Without a spec file the players branch has no fields.
        File.Delete(Path.Combine(Bin, "player.spec.xml"))
        main = MainForm()
        main.LayoutType = ItemType.PlayersClub
        Assert.Equal("Players Card Data", main.tvFields.Nodes(0).Text)
        Assert.Equal(0, main.tvFields.Nodes(0).Nodes.Count)
    End Sub

    Private Function NewMacro(ByVal Main As fMain, ByVal MacroType As ItemType) As fMacro
        Dim m As New fMacro
        m.CreateNew(MacroType)
        m.MdiParent = Main
        m.Show()
        Application.DoEvents()
        Return m
    End Function

    ' A field or key dropped from the tree at the end of the macro, as fMain's ItemDrag hands it on.
    Private Sub Drop(ByVal m As fMacro, ByVal Tag As String)
        Call_(m, "tvOut_DragDrop", m.tvOut, New DragEventArgs(New DataObject(DataFormats.Text, Tag), 0, -1, -1, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ' Double-click on the node at Path (top-level index, then child index).
    Private Sub Edit(ByVal m As fMacro, ByVal Answer As Action(Of Form), ByVal ParamArray Path() As Integer)
        Dim node As TreeNode = m.tvOut.Nodes(Path(0))
        If Path.Length > 1 Then node = node.Nodes(Path(1))
        m.tvOut.SelectedNode = node
        OnDialog = Sub(f)
                       Answer(f)
                   End Sub
        Call_(m, "tvOut_DoubleClick", m.tvOut, EventArgs.Empty)
        OnDialog = Nothing
    End Sub

    Private Shared Function Texts(ByVal Nodes As TreeNodeCollection) As String()
        Return Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
    End Function

    <Fact> Public Sub NewDLMacroIsEditedAliasedSavedLoadedAndReadByTheSpooler()
        WriteSpec("PID:Player Id")
        WriteMacroFolder()
        Dim main As fMain = MainForm(True)
        Dim m As fMacro = NewMacro(main, ItemType.DriversLicense)
        Assert.Equal("New(DriversLicense)", main.TabControl1.SelectedTab.Text)
        For Each tag As String In New String() {"[FN]", "[TAB]", "[STATIC]", "[BD]", "[SHIFT]"}
            Drop(m, tag)
        Next
        Assert.Equal(New String() {"First Name", "Tab", "Normal Text", "Date Of Birth", "Shift + Key"}, Texts(m.tvOut.Nodes))
        ' Move the Shift key (index 4) behind First Name, dropping it on that node.
        Dim onFirst As Drawing.Point = m.tvOut.PointToScreen(m.tvOut.Nodes(0).Bounds.Location + New Drawing.Size(2, 2))
        Call_(m, "tvOut_DragDrop", m.tvOut, New DragEventArgs(New DataObject(DataFormats.Text, "~~4"), 0, onFirst.X, onFirst.Y, DragDropEffects.Move, DragDropEffects.Move))
        Assert.Equal(New String() {"First Name", "Shift + Key", "Tab", "Normal Text", "Date Of Birth"}, Texts(m.tvOut.Nodes))
        ' Tab (index 2) dropped on itself stays where it is.
        Dim onTab As Drawing.Point = m.tvOut.PointToScreen(m.tvOut.Nodes(2).Bounds.Location + New Drawing.Size(2, 2))
        Call_(m, "tvOut_DragDrop", m.tvOut, New DragEventArgs(New DataObject(DataFormats.Text, "~~2"), 0, onTab.X, onTab.Y, DragDropEffects.Move, DragDropEffects.Move))
        Assert.Equal(New String() {"First Name", "Shift + Key", "Tab", "Normal Text", "Date Of Birth"}, Texts(m.tvOut.Nodes))
        ' Shift + key and static text through fKeys, tab mode cycles, max length through fMaxLen,
        ' key delay through fTimer, date format through fKeys.
        Edit(m, Sub(f)
                    CType(f, fKeys).txMax.Text = "a"
                    CType(f, fKeys).cmdOk.PerformClick()
                End Sub, 1)
        Edit(m, Sub(f)
                    CType(f, fKeys).txMax.Text = "Hello there"
                    CType(f, fKeys).cmdOk.PerformClick()
                End Sub, 3)
        Assert.Equal(New String() {"Tab Mode = Always", "Max Length = Infinite", "Key Delay = 20"}, Texts(m.tvOut.Nodes(0).Nodes))
        Edit(m, Nothing, 0, 0)
        Edit(m, Sub(f)
                    CType(f, fMaxLen).txMax.Text = "12"
                    CType(f, fMaxLen).cmdClose.PerformClick()
                End Sub, 0, 1)
        Edit(m, Sub(f)
                    CType(f, fTimer).TrackBar1.Value = 50
                    CType(f, fTimer).cmdSave.PerformClick()
                End Sub, 0, 2)
        Edit(m, Sub(f)
                    CType(f, fKeys).txMax.Text = "yyyyMMdd"
                    CType(f, fKeys).cmdOk.PerformClick()
                End Sub, 4, 0)
        ' A max length set and then taken back to "Infinite" (the scroll bar's 0).
        For Each shown As String In New String() {"5", "Infinite"}
            Edit(m, Sub(f)
                        CType(f, fMaxLen).txMax.Text = shown
                        CType(f, fMaxLen).cmdClose.PerformClick()
                    End Sub, 4, 2)
        Next
        Assert.Equal("Max Length = Infinite", m.tvOut.Nodes(4).Nodes(2).Text)
        Assert.Equal(New String() {"Tab Mode = Never", "Max Length = 12", "Key Delay = 50 ms"}, Texts(m.tvOut.Nodes(0).Nodes))
        Assert.Equal(New String() {"First Name", "Shift + a", "Tab", "Normal Text (Hello there)", "Date Of Birth"}, Texts(m.tvOut.Nodes))
        Assert.Equal("Date Format = (yyyyMMdd)", m.tvOut.Nodes(4).Nodes(0).Text)
        ' Cancel in fKeys keeps the static text and the date format.
        Dim cancel As Action(Of Form) = Sub(f)
                                            CType(f, fKeys).txMax.Text = "dd"
                                            CType(f, fKeys).cmdCancel.PerformClick()
                                        End Sub
        Edit(m, cancel, 3)
        Edit(m, cancel, 4, 0)
        Assert.Equal("Normal Text (Hello there)", m.tvOut.Nodes(3).Text)
        Assert.Equal("Date Format = (yyyyMMdd)", m.tvOut.Nodes(4).Nodes(0).Text)
        ' Close macro asks to save an edited macro; closing that question cancels the close.
        mMain.gActiveMacro = m
        main.mnuCloseMacro.PerformClick()
        Assert.Contains("has not been saved", Messages.Last())
        Assert.False(m.IsDisposed)
        ' Saving needs an alias first; Alias to Window (title bar) through fScreen.
        m.g_Macro = Path.Combine(Work, "Macros", "dl.xml")
        m.SaveMacro()
        Assert.False(File.Exists(m.g_Macro))
        Assert.Contains("has not been assigned to a window", Messages.Last())
        OnDialog = Sub(f)
                       CType(f, fScreen).WindowText = "Untitled - Notepad"
                       CType(f, fScreen).cmdOk.PerformClick()
                   End Sub
        mMain.gActiveMacro = m
        main.mnuAlias.PerformClick()
        OnDialog = Nothing
        main.mnuSave.PerformClick()
        Assert.Contains("sucessfully saved as dl.xml", Messages.Last())
        Assert.Equal("dl.xml", main.TabControl1.SelectedTab.Text)
        m.Close()
        Assert.Equal(0, main.TabControl1.TabCount)

        ' The spooler reads the file.
        Dim played As New RentaRex.MacroObject(Path.Combine(Work, "Macros", "dl.xml"))
        Assert.Equal("Untitled - Notepad", played.Settings.WindowText)
        Assert.Equal(Spooler.MatchTypeEnum.Titlebar, played.Settings.MatchType)
        Assert.Equal(Spooler.ItemType.DriversLicense, played.Settings.Type)
        Assert.Equal(New String() {"[FN]", "[SHIFT]a", "[TAB]", "[STATIC]Hello there", "[BD]"}, played.Elements.Select(Function(e) e.Value & e.Modifier).ToArray())
        Assert.Equal(New Object() {Spooler.TabModeEnum.Tab_Never, 12, 50}, New Object() {played.Elements(0).TabMode, played.Elements(0).MaxLength, played.Elements(0).KeyDelay})
        ' A copy read by the designer keeps its own path, not the one stored in the file.
        Dim copy As String = Path.Combine(Work, "copy.xml")
        File.Copy(Path.Combine(Work, "Macros", "dl.xml"), copy)
        Assert.Equal(copy, New MacroObject(copy).FileName)

        ' Load lists the macro folder in fOpenDialog and opens the chosen macro.
        OnDialog = Sub(f)
                       CType(f, fOpenDialog).ListView1.Items(0).Selected = True
                       CType(f, fOpenDialog).Button1.PerformClick()
                   End Sub
        main.mnuLoad.PerformClick()
        OnDialog = Nothing
        Dim loaded As fMacro = CType(main.MdiChildren.Last(), fMacro)
        Assert.Equal("dl.xml", main.TabControl1.SelectedTab.Text)
        Assert.Equal(New String() {"First Name", "Shift + a", "Tab", "Normal Text(Hello there)", "Date Of Birth"}, Texts(loaded.tvOut.Nodes))
        Assert.Equal(New String() {"Tab Mode = Never", "Max Length = 12", "Key Delay = 50"}, Texts(loaded.tvOut.Nodes(0).Nodes))
        Assert.Equal("Date Format = (yyyyMMdd)", loaded.tvOut.Nodes(4).Nodes(0).Text)
        Assert.Equal(ItemType.DriversLicense, main.LayoutType)
    End Sub

    <Fact> Public Sub SettingsOpenTheShippedConfigurationAndSaveWhatTheSpoolerReads()
        ' The install folder's Configuration.xml as shipped: no macro or image folder, no port.
        Dim first As New fSettings
        first.Show()
        ' An empty macro folder falls back to the workspace's Macros folder, and Close waits for a save.
        Assert.Equal(Work & "/Macros", first.txMacFolder.Text)
        Assert.False(first.cmdClose.Enabled)
        Assert.Equal("COM1", first.cboComm.Text)
        Assert.Equal(25, first.cbxDLKey.Items.Count)
        first.txMacFolder.Text = "/typed/macros"
        first.cbxCCKey.Text = "Shift + Ctrl + K"
        first.cboComm.Text = "/dev/ttyS1"
        first.cmdSave.PerformClick()
        Dim again As New fSettings
        again.Show()
        Assert.True(again.cmdClose.Enabled)
        Assert.Equal(New String() {"/typed/macros", Work & "/Images", "Shift + Ctrl + K", "/dev/ttyS1"},
                     New String() {again.txMacFolder.Text, again.txImgFldr.Text, again.cbxCCKey.Text, again.cboComm.Text})
        again.Dispose()
        RentaRex.mMain.LoadSettings()
        Assert.Equal(New String() {"/typed/macros", "K", "/dev/ttyS1"},
                     New String() {RentaRex.mMain.dlSettings.MacroFolder, RentaRex.mMain.dlSettings.CC_HotKey, RentaRex.mMain.dlSettings.ESEEK_Port})
        RentaRex.mMain.dlSettings = Nothing
    End Sub

    <Fact> Public Sub CCMacroAliasedToAWindowRegionKeepsItsImageThroughSaveAndLoad()
        WriteMacroFolder()
        Dim main As fMain = MainForm(True)
        Dim m As fMacro = NewMacro(main, ItemType.CreditCard)
        Drop(m, "[CCNUM]")
        Dim shot As New Drawing.Bitmap(4, 3)
        shot.SetPixel(1, 2, Drawing.Color.Red)
        ' The region and its picture as fScreen's capture (user32/gdi32, not run here) hands them on.
        OnDialog = Sub(f)
                       CType(f, fScreen).EImage = shot
                       CType(f, fScreen).WindowRegion = New Drawing.Rectangle(5, 6, 40, 30)
                       CType(f, fScreen).cmdOk.PerformClick()
                   End Sub
        m.AliasWindow()
        m.g_Macro = Path.Combine(Work, "Macros", "cc.xml")
        m.SaveMacro()
        m.Close()
        ' A file in the macro folder that is not XML is left out of the list.
        File.WriteAllText(Path.Combine(Work, "Macros", "notes.xml"), "not a macro")
        Dim listed As Integer
        OnDialog = Sub(f)
                       listed = CType(f, fOpenDialog).ListView1.Items.Count
                       CType(f, fOpenDialog).ListView1.Items(0).Selected = True
                       CType(f, fOpenDialog).Button1.PerformClick()
                   End Sub
        main.mnuLoad.PerformClick()
        Assert.Equal(1, listed)
        Dim loaded As fMacro = CType(main.MdiChildren.Last(), fMacro)
        Assert.Equal(ItemType.CreditCard, main.LayoutType)
        Assert.Equal("Credit Card Number", loaded.tvOut.Nodes(0).Text)
        Dim image As Drawing.Bitmap = Nothing, region As Drawing.Rectangle
        OnDialog = Sub(f)
                       image = CType(f, fScreen).EImage
                       region = CType(f, fScreen).WindowRegion
                       CType(f, fScreen).cmdCancel.PerformClick()
                   End Sub
        loaded.AliasWindow()
        Assert.Equal(New Drawing.Rectangle(5, 6, 40, 30), region)
        Assert.Equal(New Drawing.Size(4, 3), image.Size)
        Assert.Equal(Drawing.Color.Red.ToArgb(), image.GetPixel(1, 2).ToArgb())
        Assert.Equal(0, image.GetPixel(2, 1).ToArgb())
    End Sub

    Private Sub AliasTo(ByVal m As fMacro, ByVal Title As String)
        OnDialog = Sub(f)
                       CType(f, fScreen).WindowText = Title
                       CType(f, fScreen).cmdOk.PerformClick()
                   End Sub
        mMain.gActiveMacro = m
        m.AliasWindow()
        OnDialog = Nothing
    End Sub

    <Fact> Public Sub TitleUsedByAnotherMacroIsRefusedAndTheOldAliasKept()
        WriteMacroFolder()
        Dim main As fMain = MainForm(True)
        Dim first As fMacro = NewMacro(main, ItemType.DriversLicense)
        Drop(first, "[FN]")
        mMain.gCurrentType = CStr(CInt(ItemType.DriversLicense))
        AliasTo(first, "Untitled - Notepad")
        first.g_Macro = Path.Combine(Work, "Macros", "first.xml")
        first.SaveMacro()
        ' A file in the macro folder that is not a macro does not stop the check.
        File.WriteAllText(Path.Combine(Work, "Macros", "notes.xml"), "not a macro")
        Dim second As fMacro = NewMacro(main, ItemType.DriversLicense)
        AliasTo(second, "Calculator")
        ' Ok with the first macro's title is refused; the window's close button then ends the dialog.
        Dim ticks As Integer = 0
        OnDialog = Sub(f)
                       ticks += 1
                       If ticks > 1 Then Exit Sub
                       CType(f, fScreen).WindowText = "Untitled - Notepad"
                       f.BeginInvoke(Sub()
                                         CType(f, fScreen).cmdOk.PerformClick()
                                         f.Close()
                                     End Sub)
                   End Sub
        second.AliasWindow()
        OnDialog = Nothing
        Assert.Contains("already been used in another macro", Messages.Last())
        Assert.Equal("Calculator", GetType(fMacro).GetField("_WinText", Flags).GetValue(second))
    End Sub

    <Fact> Public Sub YesToTheCloseQuestionClosesOnlyOnceTheMacroIsSaved()
        WriteMacroFolder()
        Dim main As fMain = MainForm(True)
        Dim m As fMacro = NewMacro(main, ItemType.DriversLicense)
        Drop(m, "[FN]")
        Answer = "Yes"
        ' No alias yet: the save is refused and the editor stays.
        m.Close()
        Assert.Contains("has not been assigned to a window", Messages.Last())
        Assert.False(m.IsDisposed)
        ' A file in a folder that is not there: the write fails and the editor stays.
        AliasTo(m, "Untitled - Notepad")
        m.g_Macro = Path.Combine(Work, "gone", "dl.xml")
        m.Close()
        Assert.False(m.IsDisposed)
        Assert.DoesNotContain(Messages, Function(t) t.Contains("sucessfully saved"))
        m.g_Macro = Path.Combine(Work, "Macros", "dl.xml")
        m.Close()
        Assert.Contains("sucessfully saved as dl.xml", Messages.Last())
        Assert.True(m.IsDisposed)
    End Sub

    ' Starts the designer from a copy of the install folder with the given licence record (none:
    ' Nothing), answers its message boxes (title "DL Data") with Enter, and returns its exit code
    ' once it ends. Programs it started from that folder are listed in Children, then ended.
    Private Function StartDesigner(ByVal Record As XMLSettingsLib.Settings, ByVal Children As List(Of String)) As Integer
        Dim dir As String = Path.Combine(Work, "bin")
        Directory.CreateDirectory(dir)
        For Each file As String In Directory.GetFiles(Bin).Where(Function(n) {".dll", ".exe", ".config"}.Contains(Path.GetExtension(n)))
            IO.File.Copy(file, Path.Combine(dir, Path.GetFileName(file)))
        Next
        IO.File.Delete(Path.Combine(dir, "poly.dll"))
        If Record IsNot Nothing Then Call New XMLSettingsLib.Manager().Save(Record, Path.Combine(dir, "poly.dll"))
        Dim p As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(dir, "Macro Designer.exe") & """") With {.UseShellExecute = False, .WorkingDirectory = dir})
        Dim until As Date = Now.AddSeconds(60)
        Do Until p.WaitForExit(500) OrElse Now > until
            Dim xdo As Process = Process.Start(New ProcessStartInfo("sh", "-c ""for w in $(xdotool search --onlyvisible --name '^DL Data$'); do xdotool key --window $w Return; done""") With {.UseShellExecute = False})
            xdo.WaitForExit()
        Loop
        For Each child As KeyValuePair(Of Integer, String) In CommandLines(dir).Where(Function(c) c.Key <> p.Id)
            Children.Add(child.Value)
            Try
                Process.GetProcessById(child.Key).Kill()
            Catch ex As Exception
            End Try
        Next
        If Not p.HasExited Then p.Kill()
        Return p.ExitCode
    End Function

    <Fact> Public Sub StartWithoutRecordSaysTheDemoExpiredAndStartsTheWizard()
        Dim children As New List(Of String)
        Assert.Equal(0, StartDesigner(Nothing, children))
        Assert.Contains(children, Function(c) c.Contains("ElnoVex.exe"))
    End Sub

    <Fact> Public Sub StartWithAFreshRecordBeginsTheDemoThenTheLicenceRefusalEndsIt()
        Dim marker As String = Path.Combine(Path.GetPathRoot(Bin), "osi_c.sys")
        Using New KeptFiles(marker)
            File.Delete(marker)
            Dim children As New List(Of String)
            Assert.Equal(0, StartDesigner(New XMLSettingsLib.Settings With {.D1 = "|"}, children))
            Dim poly As XMLSettingsLib.Settings = New XMLSettingsLib.Manager().Load(Path.Combine(Work, "bin", "poly.dll"))
            Assert.Equal(Date.Today.AddDays(30), CDate(poly.D1))
            Assert.Equal(Date.Today, CDate(poly.D2))
            Assert.True(File.Exists(marker))
            ' fMain's Load set up the workspace (InitApp) before the licence check ended the program.
            Assert.Contains(Directory.GetDirectories(Path.Combine(Work, "bin")), Function(d) d.EndsWith("RentaRex\Macros"))
        End Using
    End Sub

End Class
