Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' Starts the web server stand-in (stubs/WebServer, with its sample update folder) on a free port;
' the updater's and the wizard's tests reach it there.
Public Class WebServerStandIn
    Implements IDisposable
    ''' <summary>
    ''' Chosen in the constructor by binding a loopback listener to port 0, so the system picks a
    ''' free port, then stopping it so the server process can bind the same number.
    ''' </summary>
    Public ReadOnly Port As Integer
    ReadOnly server As Process

    Public Sub New()
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start() : Port = CType(probe.LocalEndpoint, IPEndPoint).Port : probe.Stop()
        ' The site folder is given relative to Application.StartupPath, the working directory set
        ' here. Standard output is redirected so the next line can read the server's first line.
        server = Process.Start(New ProcessStartInfo("mono", "WebServer.exe " & Port & " ../stubs/WebServer/site") With
            {.UseShellExecute = False, .RedirectStandardOutput = True, .WorkingDirectory = Application.StartupPath})
        ' Blocks until the server prints its first line and requires it to begin with "Listening",
        ' so no test sends a request before the server is accepting them.
        Assert.StartsWith("Listening", server.StandardOutput.ReadLine())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' WaitForExit after Kill means the process is gone before the fixture's disposal returns.
        server.Kill() : server.WaitForExit()
    End Sub
End Class

''' <summary>
''' xUnit builds one WebServerStandIn for the whole class but a new WebUpdateTests for each test, so
''' the constructor and Dispose below run around every test.
''' </summary>
Public Class WebUpdateTests
    Implements IClassFixture(Of WebServerStandIn), IDisposable
    ReadOnly server As WebServerStandIn
    ''' <summary>
    ''' Captured when the test object is built, because BehindTheCheck replaces the process-wide
    ''' default proxy and Dispose puts this one back.
    ''' </summary>
    ReadOnly oldProxy As IWebProxy = WebRequest.DefaultWebProxy
    Shared ReadOnly Files() As String = {InBin("poly.dll"), InBin("version.txt"), InBin("version_s.txt"), InBin("manifest.txt"), InBin("update-notes.txt")}
    ''' <summary>
    ''' Field initialisers run before the constructor body, so KeptFiles is given the files as they
    ''' stand before the constructor deletes them. It is disposed at the end of each test.
    ''' </summary>
    ReadOnly Kept As New KeptFiles(Files)

    Public Sub New(ByVal server As WebServerStandIn)
        Me.server = server
        ' Each test starts with none of these files. That is why a form shown with no poly.dll
        ' reports that no licence was found.
        Array.ForEach(Files, AddressOf File.Delete)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        WebRequest.DefaultWebProxy = oldProxy
        Kept.Dispose()
    End Sub

    Shared Function InBin(ByVal name As String) As String
        Return Path.Combine(Application.StartupPath, name)
    End Function

    ' The form as its start leaves it behind the support check for a "DL Data" licence, with the
    ' update site reached through the stand-in as http_proxy does; its message boxes are closed.
    Function BehindTheCheck() As webupdate.frmMain
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & server.Port)
        Dim f As New webupdate.frmMain
        ' gProduct is a private field, so it is set through reflection to the product name the
        ' support check would otherwise take from the licence.
        GetType(webupdate.frmMain).GetField("gProduct", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, "DL Data")
        Dim boxCloser As New Timer With {.Interval = 300, .Enabled = True}
        ' ToArray copies OpenForms first, because closing a form removes it from that collection
        ' while it is being walked.
        AddHandler boxCloser.Tick, Sub() Array.ForEach(Application.OpenForms.Cast(Of Form).ToArray(), Sub(box) box.Close())
        ' Without this the timer would keep closing forms after the test's form is gone.
        AddHandler f.Disposed, Sub() boxCloser.Dispose()
        Return f
    End Function

    Shared Function Run(ByVal f As webupdate.frmMain, ByVal name As String, ParamArray args() As Object) As Object
        ' Calls a private instance method by name and hands back its result, such as "ok" or "err"
        ' from CheckVersion.
        Return GetType(webupdate.frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    <Fact> Public Sub StartStopsWithoutLicenceAndWhenSupportIsRefused()
        Using f As New webupdate.frmMain
            f.Show()
            Assert.Equal("No license was found!", f.lblStatus.Text)
        End Using
        Dim licence As New XMLSettingsLib.Settings
        licence.ProductName = "DL Data" : licence.S3 = "PC-1001"
        licence.ServerAddr = "http://127.0.0.1:" & server.Port & "/WebRegister/WebRegister.asmx"
        Call New XMLSettingsLib.Manager().Save(licence, InBin("poly.dll"))
        Using f As New webupdate.frmMain
            f.Show()
            Assert.Equal("Your Download Support has expired!", f.lblStatus.Text)
            Assert.False(f.Button1.Enabled)
        End Using
    End Sub

    <Fact> Public Sub VersionCheckComparesLocalAndServerVersions()
        ' Local 2.0.1 equals the version the site offers, the same 2.0.1 that the download test
        ' later writes into version.txt, so nothing is listed.
        File.WriteAllText(InBin("version.txt"), "2.0.1" & vbCrLf)
        Using f As webupdate.frmMain = BehindTheCheck()
            Assert.Equal("ok", Run(f, "CheckVersion"))
            Assert.Equal("Your system appears to be up-to-date.", f.lblStatus.Text)
        End Using
        ' An older local version makes CheckVersion list the files to fetch; here the site offers
        ' only update-notes.txt.
        File.WriteAllText(InBin("version.txt"), "2.0.0" & vbCrLf)
        Using f As webupdate.frmMain = BehindTheCheck()
            Assert.Equal("ok", Run(f, "CheckVersion"))
            Assert.Equal(New String() {"update-notes.txt"}, f.ListView1.Items.Cast(Of ListViewItem).Select(Function(item) item.Text).ToArray())
        End Using
        ' Without a local version.txt CheckVersion returns "err" rather than throwing.
        File.Delete(InBin("version.txt"))
        Using f As webupdate.frmMain = BehindTheCheck()
            Assert.Equal("err", Run(f, "CheckVersion"))
        End Using
    End Sub

    <Fact> Public Sub DownloadWritesTheFilesAndTheNewVersion()
        File.WriteAllText(InBin("version.txt"), "2.0.0" & vbCrLf)
        Using f As webupdate.frmMain = BehindTheCheck()
            ' CheckVersion fills the list that Button1_Click then downloads. The click handler is
            ' called with a Nothing sender.
            Run(f, "CheckVersion")
            Run(f, "Button1_Click", Nothing, EventArgs.Empty)
            Assert.Equal("Downloading Completed Successfully!", f.lblStatus.Text)
        End Using
        Assert.Equal(File.ReadAllText(InBin("../stubs/WebServer/site/Updates/RentaRex/update-notes.txt")), File.ReadAllText(InBin("update-notes.txt")))
        ' After a successful download the first line of version.txt holds the server's version.
        Assert.Equal("2.0.1", File.ReadAllLines(InBin("version.txt"))(0))
    End Sub

    ' Downloads the site's update-notes.txt as the manifest's one entry says; returns the status.
    Function DownloadAs(ByVal entry As String) As String
        ' The entry follows the column line's order. For example, "update-notes.txt;0;app;1" means
        ' no execute, the app folder and register.
        File.WriteAllLines(InBin("manifest.txt"), {"Update manifest", "Version 2.0.1", "Filename;ExecuteFlag;TargetDir;RegisterFlag", entry})
        Using f As webupdate.frmMain = BehindTheCheck()
            ' getManifestLocal reads the manifest.txt written just above, in place of the version
            ' check, before Button1_Click downloads its entries.
            Run(f, "getManifestLocal")
            Run(f, "Button1_Click", Nothing, EventArgs.Empty)
            Return f.lblStatus.Text
        End Using
    End Function

    ' A "system" entry goes to the system folder (the file system's root under Mono, whose System
    ' folder is ""); a registered one is passed to regsvr32 (here a script on PATH that writes down
    ' its arguments) as its argument.
    <Fact> Public Sub DownloadPutsSystemFilesInTheSystemFolderAndRegistersWithRegsvr32()
        ' Joined with "\" the way the updater joins it, so this string names the same file the
        ' updater writes.
        Dim inSystem As String = Environment.GetFolderPath(Environment.SpecialFolder.System) & "\update-notes.txt"
        Using New KeptFiles(inSystem, Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "update-notes.txt"))
            Assert.Equal("Downloading Completed Successfully!", DownloadAs("update-notes.txt;0;system;0"))
            Assert.True(File.Exists(inSystem))
        End Using
        ' The process id in the folder name keeps concurrent runs from sharing one fake regsvr32.
        Dim fakes As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "regsvr32." & Process.GetCurrentProcess().Id)).FullName
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Try
            ' The fake script writes each argument it receives on its own line into the args file.
            File.WriteAllText(fakes & "/regsvr32", "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" > """ & fakes & "/args""" & vbLf)
            Process.Start("chmod", "+x " & fakes & "/regsvr32").WaitForExit()
            ' Putting the folder first on PATH makes this script the regsvr32 that is found.
            Environment.SetEnvironmentVariable("PATH", fakes & ":" & oldPath)
            Assert.Equal("Downloading Completed Successfully!", DownloadAs("update-notes.txt;0;app;1"))
            Assert.Equal({"/s", Application.StartupPath & "\update-notes.txt"}, File.ReadAllLines(fakes & "/args"))
        Finally
            ' Runs even when an assertion fails, so later tests see the original PATH and no
            ' leftover folder.
            Environment.SetEnvironmentVariable("PATH", oldPath)
            Directory.Delete(fakes, True)
        End Try
    End Sub
End Class
