Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The activation wizard (ElnoVex.Form1) opened beside the programs in bin/ under Xvfb, its buttons
' clicked. Its message boxes are noted and closed; its SetAddr dialog is handed to OnDialog.
Public Class ElnoVexTests
    Implements IDisposable

    ''' <summary>
    ''' Dir is the folder of the running test host, which the tests treat as the install folder;
    ''' Files are the three files there that the wizard reads or writes.
    ''' </summary>
    Private ReadOnly Dir As String = Application.StartupPath
    Private ReadOnly Files As String() = {Path.Combine(Dir, "rs.ini"), Path.Combine(Dir, "pd.ini"), Path.Combine(Dir, "poly.dll")}
    ''' <summary>
    ''' Kept is a field initializer, so it runs before the constructor body and captures the three
    ''' files before they are deleted; Dispose then puts them back.
    ''' </summary>
    Private ReadOnly Kept As New KeptFiles(Files)
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' This is a Windows Forms timer, so Tick runs on the UI thread and keeps firing inside the
    ''' message loop of a modal box. That is how boxes shown in the middle of a click or a Show get
    ''' answered.
    ''' </summary>
    Private WithEvents Closer As Timer
    Private OnDialog As Action(Of Form)
    Private Wizard As ElnoVex.Form1
    Private Server As WebServerStandIn

    Public Sub New()
        ' Each test starts with none of the three files, so the wizard sees only what Open writes.
        ' File.Delete does not throw for a file that is absent.
        Array.ForEach(Files, AddressOf File.Delete)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Kept is disposed last, so the files are restored after the wizard, timer and server that
        ' might still touch them are gone.
        If Wizard IsNot Nothing Then Wizard.Dispose()
        If Closer IsNot Nothing Then Closer.Dispose()
        If Server IsNot Nothing Then Server.Dispose()
        Kept.Dispose()
    End Sub

    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        ' OpenForms is copied to a list first, because closing a form while iterating would change
        ' the collection.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' Only visible modal forms, meaning message boxes and dialogs shown with ShowDialog,
            ' are handled. The main wizard window is skipped.
            If Not (f.Modal And f.Visible) Then Continue For
            ' A message box is recognised by a non-public field named msgbox_text on its form
            ' type. The title check keeps only the wizard's own boxes, whose text is recorded
            ' before they are closed.
            Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing And f.Text = "Activation Wizard" Then
                Messages.Add(CStr(text.GetValue(f)))
                f.Close()
            ElseIf OnDialog IsNot Nothing And TypeOf f Is ElnoVex.SetAddr Then
                OnDialog(f)
            End If
        Next
    End Sub

    Private Sub Open(ByVal serverAddr As String)
        If serverAddr IsNot Nothing Then
            ' The first line of rs.ini is the server address and the first line of pd.ini is the
            ' product name. With Nothing, neither file is written, which drives the missing-file
            ' path.
            File.WriteAllText(Path.Combine(Dir, "rs.ini"), serverAddr & vbLf)
            File.WriteAllText(Path.Combine(Dir, "pd.ini"), "TestProduct" & vbLf)
        End If
        ' The timer starts before the wizard is built, so a message box raised while the form
        ' loads or shows is already caught.
        Closer = New Timer With {.Interval = 100}
        Closer.Start()
        Wizard = New ElnoVex.Form1
        Wizard.Show()
        ' DoEvents lets pending load and paint messages run before the test asserts on controls.
        Application.DoEvents()
    End Sub

    <Fact> Public Sub WithoutRsIniTheWizardIsDisabled()
        Open(Nothing)
        ' Single also requires that exactly one message box appeared.
        Assert.StartsWith("The required file rs.ini could not be read.", Messages.Single())
        Assert.Equal("Finished", Wizard.Button1.Text)
        Assert.False(Wizard.Button2.Enabled Or Wizard.Button3.Enabled)
    End Sub

    <Fact> Public Sub WelcomePageThenPage2RequiresACodeAndBackReturns()
        Open("http://127.0.0.1:1/WebRegister/WebRegister.asmx")
        Assert.True(Wizard.Page1.Visible)
        Assert.Equal(New String() {"TestProduct", "0", "Next"}, New String() {Wizard.Page1_ProgName.Text, Wizard.lblDaysLeft.Text, Wizard.Button1.Text})
        Wizard.Button1.PerformClick()
        Assert.True(Wizard.Page2.Visible And Not Wizard.Page1.Visible)
        ' Next on page 2 with an empty txtPurchaseCode stays on page 2 and flags the field.
        Wizard.Button1.PerformClick()
        Assert.Equal("Required!", Wizard.Label16.Text)
        Wizard.Button2.PerformClick()
        Assert.True(Wizard.Page1.Visible And Not Wizard.Page2.Visible)
        Assert.Empty(Messages)
    End Sub

    ' Through the refusing registration stand-in (stubs/WebServer) that rs.ini points at: no
    ' connection error, the code is not found.
    <Fact> Public Sub ThePurchaseCodeIsCheckedAtTheRsIniAddress()
        Server = New WebServerStandIn
        Open("http://127.0.0.1:" & Server.Port & "/WebRegister/WebRegister.asmx")
        Wizard.Button1.PerformClick()
        Wizard.txtPurchaseCode.Text = "NOSUCHCODE"
        Wizard.Button1.PerformClick()
        Assert.Empty(Messages)
        Assert.Equal("Purchase Code Not Found!", Wizard.Label16.Text)
        Assert.True(Wizard.Page2.Visible)
    End Sub

    <Fact> Public Sub SetRemoteServerAddressWritesRsIni()
        Dim shown As String = Nothing
        ' The handler runs from Closer_Tick while SetAddr is modal. Only the first call records
        ' the shown text, because a later tick could see the replaced address before the dialog
        ' closes.
        OnDialog = Sub(f As Form)
                       Dim dialog As ElnoVex.SetAddr = CType(f, ElnoVex.SetAddr)
                       If shown Is Nothing Then shown = dialog.txtServerAddr.Text
                       dialog.txtServerAddr.Text = "http://127.0.0.1:2/new.asmx"
                       dialog.btnOK.PerformClick()
                   End Sub
        Open("http://127.0.0.1:1/old.asmx")
        ' LinkLabel has no PerformClick, so the protected OnLinkClicked is invoked with the first
        ' link to raise LinkClicked as a click would. The call returns only after the modal dialog
        ' closes.
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Wizard.LinkLabel1, New Object() {New LinkLabelLinkClickedEventArgs(Wizard.LinkLabel1.Links(0))})
        Assert.Equal("http://127.0.0.1:1/old.asmx", shown)
        ' The dialog's OK must have written the new address as the first line of rs.ini.
        Assert.Equal("http://127.0.0.1:2/new.asmx", File.ReadAllLines(Path.Combine(Dir, "rs.ini"))(0))
    End Sub

    <Fact> Public Sub PhoneActivationShowsTheSystemCodeAndRefusesAWrongKey()
        Open("http://127.0.0.1:1/WebRegister/WebRegister.asmx")
        Wizard.Button1.PerformClick()
        Wizard.Button4.PerformClick()
        ' The expected text is the hard-disk serial from SH1Lib.Crypto, trimmed, after a label and
        ' two spaces.
        Assert.Equal("System Code:  " & New SH1Lib.Crypto().getHDSerial().Trim(), Wizard.txtSystemCode.Text)
        Wizard.PurchaseCodeByPhone.Text = "NOSUCHCODE"
        For Each box As TextBox In New TextBox() {Wizard.Section1, Wizard.Section2, Wizard.Section3, Wizard.Section4}
            box.Text = "ABCD"
        Next
        Wizard.Button5.PerformClick()
        Assert.Equal("Activation code error please repeat the process!", Messages.Single())
        Assert.False(Wizard.Page4.Visible)
        ' poly.dll was deleted by the constructor and must still be absent after the refused key.
        Assert.False(File.Exists(Path.Combine(Dir, "poly.dll")))
    End Sub
End Class
