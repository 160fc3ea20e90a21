Imports System.Data
Imports System.IO
Imports System.Windows.Forms
Imports Xunit

' The spooler (DLSpooler.exe). Its licence check refuses, so beyond the first test everything
' starts behind it: the tests create the forms and modules and call the code the check guards.
Public Class RentaRexTests
    Implements IDisposable

    ''' <summary>
    ''' Configuration.xml sits beside the test host and is restored by Kept after each test.
    ''' </summary>
    Private ReadOnly ConfigFile As String = Path.Combine(Application.StartupPath, "Configuration.xml")
    Private ReadOnly Kept As New KeptFiles(ConfigFile)
    ''' <summary>
    ''' Every process launched through Start is recorded here so Dispose can kill any that are still
    ''' running.
    ''' </summary>
    Private ReadOnly Started As New List(Of Process)

    ' A Texas licence: city, Last$First$Middle and address; IIN, number, expiry and birth date;
    ' zip, class, sex, height, weight, hair and eyes.
    Private Const DLSwipe As String = "]M%TXAUSTIN^DOE$JOHN$QUINCY^123 MAIN ST^?;63601512345678=270319850614?" &
                                      "%0 787011234  C           NONEM510175BROBLU?"

    ''' <summary>
    ''' The module fields are Shared and outlive a test instance. They are reset so one test's
    ''' reader, settings or connection string cannot leak into the next.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Kept.Dispose()
        RentaRex.mParseFields.cReader = Nothing
        RentaRex.mMain.dlSettings = Nothing
        RentaRex.mDB.gDBConnection = ""
        For Each p As Process In Started
            If Not p.HasExited Then p.Kill()
        Next
    End Sub

    Private Function Start(ByVal FileName As String, ByVal Arguments As String) As Process
        ' UseShellExecute must be False to redirect a stream. The working directory is the install
        ' folder, so a started program finds its files beside it.
        Dim p As Process = Process.Start(New ProcessStartInfo(FileName, Arguments) With {.UseShellExecute = False, .WorkingDirectory = Application.StartupPath,
                                                                                                                 .RedirectStandardError = True})
        Started.Add(p)
        Return p
    End Function

    Private Sub WriteConfig(ByVal Port As String, ByVal MacroFolder As String, ByVal LogScans As String)
        ' The port value goes into the SerialPort element, which LoadSettings maps to ESEEK_Port.
        File.WriteAllText(ConfigFile, "<Global><Settings><SerialPort>" & Port & "</SerialPort><MacroFolder>" & MacroFolder &
            "</MacroFolder><ImageFolder>/img</ImageFolder><DL_HotKey>D</DL_HotKey><CC_HotKey>C</CC_HotKey><PC_HotKey>P</PC_HotKey>" &
            "<PC_Sentinel>TWA</PC_Sentinel><PC_Threshold>41</PC_Threshold><DataFilter>F</DataFilter><LogScans>" & LogScans & "</LogScans></Settings></Global>")
    End Sub

    Private Function ReadConfig() As String()
        Dim ds As New DataSet
        ds.ReadXml(ConfigFile)
        ' DataSet turns Settings into a one-row table with a column per element. Sorting the
        ' name=value pairs, such as "LogScans=False", makes two reads comparable whatever the
        ' element order.
        Return (From c As DataColumn In ds.Tables("Settings").Columns Order By c.ColumnName
                Select c.ColumnName & "=" & CStr(ds.Tables("Settings").Rows(0)(c))).ToArray()
    End Function

    ''' <summary>
    ''' Check is polled every 100 ms on the calling thread until it is true or the time is up. The
    ''' final call means a condition met right at the deadline still counts.
    ''' </summary>
    Private Shared Function WaitFor(ByVal Check As Func(Of Boolean), Optional ByVal Seconds As Integer = 10) As Boolean
        Dim until As Date = Now.AddSeconds(Seconds)
        Do Until Check() OrElse Now > until
            Threading.Thread.Sleep(100)
        Loop
        Return Check()
    End Function

    <Fact> Public Sub StartedSpoolerEndsAtTheLicenceRefusal()
        Dim p As Process = Start("mono", "DLSpooler.exe")
        ' The spooler must end on its own within 60 seconds, and with exit code 0.
        Assert.True(p.WaitForExit(60000))
        Assert.Equal(0, p.ExitCode)
    End Sub

    <Fact> Public Sub MacroDesignerMenuStartsTheDesignerFromTheInstallFolder()
        ' The designer begins its demo in poly.dll and the marker at the path root; both are put back.
        Dim designer As String = Path.Combine(Application.StartupPath, "Macro Designer.exe")
        ' poly.dll and the root marker are captured before the designer runs and restored when the
        ' Using ends, after Finally has killed the designer.
        Using New KeptFiles(Path.Combine(Application.StartupPath, "poly.dll"), Path.Combine(Path.GetPathRoot(Application.StartupPath), "osi_c.sys"))
            Try
                ' The designer is a separate process, so disposing fMain right after the click
                ' leaves it running.
                Using f As New RentaRex.fMain
                    f.menuDesigner.PerformClick()
                End Using
                ' Matching on the designer's full path counts only copies started from the install
                ' folder.
                Assert.True(WaitFor(Function() CommandLines(designer).Count > 0))
                ' Past its assembly loading, it shows its demo message (title "DL Data"). It starts
                ' no other program before that message is answered.
                Assert.True(WaitFor(Function()
                                        ' Each attempt starts a new search through Start. Exit
                                        ' code 0 means a visible window titled exactly "DL Data"
                                        ' was found; attempts continue for up to 60 seconds.
                                        Dim search As Process = Start("xdotool", "search --onlyvisible --name ""^DL Data$""")
                                        Return search.WaitForExit(5000) AndAlso search.ExitCode = 0
                                    End Function, 60))
            Finally
                ' Killing in Finally leaves no designer running even when an assertion fails.
                For Each id As Integer In CommandLines(designer).Keys
                    Process.GetProcessById(id).Kill()
                Next
            End Try
        End Using
    End Sub

    <Fact> Public Sub SettingsLoadAndSaveKeepEverySettingAndTheLogToggleAndPortAreSaved()
        WriteConfig("/tmp/rr-noport", "/macros", "False")
        ' before holds the values exactly as written, so SaveSettings must reproduce every one of
        ' them.
        Dim before As String() = ReadConfig()
        RentaRex.mMain.LoadSettings()
        With RentaRex.mMain.dlSettings
            Assert.Equal(New String() {"/tmp/rr-noport", "/macros", "/img", "D", "C", "P", "TWA", "41", "F", "False"},
                         New String() {.ESEEK_Port, .MacroFolder, .ImageFolder, .DL_HotKey, .CC_HotKey, .PC_HotKey, .PC_Sentinel, CStr(.PC_Threshold), .DataFilter, .LogScans})
        End With
        RentaRex.mMain.SaveSettings()
        Assert.Equal(before, ReadConfig())

        Using f As New RentaRex.fMain
            ' The test saves nothing itself, so the log toggle and the port text change must each
            ' reach Configuration.xml on their own.
            f.menuLog.PerformClick()
            f.cboComm.Text = "/tmp/rr-other"
        End Using
        Dim after As String() = ReadConfig()
        Assert.Contains("LogScans=True", after)
        Assert.Contains("SerialPort=/tmp/rr-other", after)
        ' Two of the ten settings changed, so exactly eight name=value pairs must match the first
        ' read.
        Assert.Equal(8, after.Intersect(before).Count())
    End Sub

    <Runtime.InteropServices.DllImport("libc")> Private Shared Function open(ByVal Path As String, ByVal Flags As Integer) As Integer
    End Function

    ' Mono 6.8 cannot open a pseudo-terminal as a serial port (Open sets DTR, which a pty lacks), so
    ' the port gets Mono's own serial stream on the pty's file descriptor (O_RDWR | O_NOCTTY).
    Private Shared Sub OpenPty(ByVal Port As IO.Ports.SerialPort, ByVal Pty As String)
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim t As Type = GetType(IO.Ports.SerialPort).Assembly.GetType("System.IO.Ports.SerialPortStream")
        ' The stream is created without running its constructor; only the fields the test depends
        ' on are filled in below.
        Dim stream As Object = Runtime.Serialization.FormatterServices.GetUninitializedObject(t)
        t.GetField("fd", flags).SetValue(stream, open(Pty, &H102))
        ' With 5-second read and write timeouts, a missing frame makes ReadTo fail instead of
        ' hanging.
        t.GetField("read_timeout", flags).SetValue(stream, 5000)
        t.GetField("write_timeout", flags).SetValue(stream, 5000)
        ' Installing the stream and setting is_open makes the port act as open, so Write and
        ' ReadTo work without Open being called.
        GetType(IO.Ports.SerialPort).GetField("stream", flags).SetValue(Port, stream)
        GetType(IO.Ports.SerialPort).GetField("is_open", flags).SetValue(Port, True)
    End Sub

    ' Two linked pseudo-terminals from socat, link & "A" and link & "B"; returns link.
    Private Function PtyPair() As String
        ' A fresh GUID in the name keeps repeated or parallel runs from sharing links.
        Dim link As String = Path.Combine(Path.GetTempPath(), "rr" & Guid.NewGuid().ToString("N"))
        ' raw and echo=0 make bytes pass between the two ends unchanged, with nothing echoed back.
        ' The relay runs until Dispose kills it.
        Start("socat", "pty,raw,echo=0,link=" & link & "A pty,raw,echo=0,link=" & link & "B")
        Assert.True(WaitFor(Function() File.Exists(link & "A") AndAlso File.Exists(link & "B")))
        Return link
    End Function

    <Fact> Public Sub PingAndProgramWriteFramedCommandsToTheOpenPort()
        Dim link As String = PtyPair()
        Using f As New RentaRex.fMain, reader As New IO.Ports.SerialPort
            ' End A belongs to the form's port and end B to the test's reader, so whatever the
            ' form writes can be read on B.
            OpenPty(f.spESeek, link & "A")
            OpenPty(reader, link & "B")
            f.menuPing.PerformClick()
            ' ReadTo consumes Chr(4) but does not return it, so each frame is Chr(1), the command
            ' text, then Chr(4).
            Assert.Equal(Chr(1) & "<TXPING:>", reader.ReadTo(Chr(4)))
            f.menuProgram.PerformClick()
            ' Programming sends all of its settings in a single frame.
            Assert.Equal(Chr(1) & "<FACDEF=1><PREFIX=EM_DSTART[LF]><SUFFIX=[LF]EM_DSTOP[LF]><PRECID=1><CD39EN=1><CD39SS=1><CD39SS=1>", reader.ReadTo(Chr(4)))
        End Using
    End Sub

    <Fact> Public Sub SwipeFromThePortsThreadIsShownOnTheUIThread()
        ' Mono never raises DataReceived, so a worker thread raises it as the port's event thread does.
        MacroFolder()
        Dim link As String = PtyPair()
        Using f As New RentaRex.fMain, reader As New IO.Ports.SerialPort
            ' Reading Handle creates the form's window, which marshaling work onto the UI thread
            ' requires.
            Assert.NotEqual(IntPtr.Zero, f.Handle)
            OpenPty(f.spESeek, link & "A")
            OpenPty(reader, link & "B")
            Dim writers As New List(Of Integer)
            ' The handler records the thread id of every txtRaw change, so the assertion below can
            ' see which thread updated it.
            AddHandler f.txtRaw.TextChanged, Sub() writers.Add(Threading.Thread.CurrentThread.ManagedThreadId)
            ' The swipe is written before the event is raised, so the data is already waiting in
            ' the port.
            reader.Write(DLSwipe)
            ' The protected OnDataReceived overload taking SerialDataReceivedEventArgs is looked
            ' up and invoked with Nothing on a new thread.
            Dim worker As New Threading.Thread(Sub() GetType(IO.Ports.SerialPort).GetMethod("OnDataReceived", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic,
                                                   Nothing, {GetType(IO.Ports.SerialDataReceivedEventArgs)}, Nothing).Invoke(f.spESeek, {Nothing}))
            worker.Start()
            Assert.True(WaitFor(Function()
                                    ' Messages are pumped on this thread so an update marshaled
                                    ' from the worker can run. The check passes once the worker
                                    ' has finished and txtRaw holds the whole swipe.
                                    Application.DoEvents()
                                    Return Not worker.IsAlive AndAlso f.txtRaw.Text = DLSwipe
                                End Function))
            ' This asserts exactly one TextChanged, raised on the test's own thread and not on the
            ' worker.
            Assert.Equal({Threading.Thread.CurrentThread.ManagedThreadId}, writers)
        End Using
    End Sub

    <Fact> Public Sub XmlSettingsDeleteOnANewFileIsFalseAndAfterWriteTrue()
        ' The file name is new and unique, so the settings file does not exist yet.
        Dim s As New RentaRex.cXmlSettings(Path.Combine(Path.GetTempPath(), "rr" & Guid.NewGuid().ToString("N") & ".xml"))
        Assert.False(s.Delete("Port"))
        s.Write("Port", "COM2")
        Assert.Equal("COM2", s.Read("Port"))
        Assert.True(s.Delete("Port"))
        ' With the key deleted, Read falls back to the supplied default.
        Assert.Equal("none", s.Read("Port", "none"))
    End Sub

    ' Saves a macro in the designer's format (MacroObject.Save) for the window "Swipe Test".
    Private Shared Sub SaveMacro(ByVal Folder As String, ByVal CardType As Spooler.ItemType, ByVal ParamArray Elements As RentaRex.MacroElement())
        ' The file is named after the enum member, for example DriversLicense.xml, so a folder
        ' holds one macro per card type. The window title ties the macro to the test form.
        Dim m As New RentaRex.MacroObject With {.FileName = Path.Combine(Folder, CardType.ToString & ".xml"), .Elements = Elements,
                                                .Settings = New RentaRex.MacroSettings("Swipe Test", "")}
        m.Settings.Type = CardType
        m.Save()
    End Sub

    Private Shared Function Field(ByVal Tag As String, ByVal TabMode As Spooler.TabModeEnum, Optional ByVal MaxLength As Integer = 0, Optional ByVal Modifier As String = "") As RentaRex.MacroElement
        ' The fourth constructor argument is always 0 here. With [STATIC], the Modifier is the
        ' literal text that gets typed.
        Return New RentaRex.MacroElement(Tag, TabMode, MaxLength, 0, Modifier)
    End Function

    ' Swipes with a text box focused in the test's window "Swipe Test": ProcessRaw's window lookup
    ' (user32) fails quietly here, so nothing is typed; then the macros of that window are played,
    ' as ProcessRaw does after the lookup. Tabs stay in the text box.
    Private Shared Function SwipeAndPlay(ByVal Raw As String, ByVal CardType As Spooler.ItemType) As String
        ' Multiline and AcceptsTab keep a typed Tab as a tab character in the box instead of
        ' moving focus, so the result shows each tab mode.
        Using form As New Form With {.Text = "Swipe Test"}, box As New TextBox With {.Multiline = True, .AcceptsTab = True, .Dock = DockStyle.Fill}
            form.Controls.Add(box)
            form.Show()
            Application.DoEvents()
            ' With no window manager under Xvfb, xdotool gives the form the input focus.
            Process.Start("xdotool", "windowfocus --sync " & form.Handle.ToString).WaitForExit()
            Dim until As Date = Now.AddSeconds(10)
            ' The loop waits up to 10 seconds for the form to become active but does not fail on
            ' timeout; a focus problem shows up in the later assertions.
            Do Until Form.ActiveForm Is form OrElse Now > until
                Application.DoEvents()
            Loop
            box.Focus()
            RentaRex.mParseFields.ProcessRaw(Raw)
            Application.DoEvents()
            ' The box must still be empty, so everything in it afterwards comes from PlayMacros.
            Assert.Equal("", box.Text)
            ' The card type picks which macro file in the folder is played for the window.
            RentaRex.mParseFields.PlayMacros("Swipe Test", "", CardType)
            Application.DoEvents()
            Return box.Text
        End Using
    End Function

    Private Shared Function MacroFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "rr" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' LogScans is off: under Mono an OleDbCommand, which Write_DB_Data makes first, fails when finalized.
        RentaRex.mMain.dlSettings = New RentaRex.cAppSettings With {.MacroFolder = folder, .LogScans = "False"}
        Return folder
    End Function

    <Fact> Public Sub LicenceSwipeIsParsedAndItsMacroTypesTheMappedValues()
        Dim folder As String = MacroFolder()
        Dim birth As RentaRex.MacroElement = Field("[BD]", Spooler.TabModeEnum.Tab_Never)
        ' Birth dates are formatted as four-digit year, month and day, joined by hyphens.
        birth.DateFormat = "yyyy-MM-dd"
        ' Traced against the expected text: "John" cut to 3 gives "Joh" plus a tab (always), and
        ' "Doe" is shorter than 10, so a tab follows. "12345678" is exactly 8 long, so no tab
        ' follows it. Then come the date, the static "x-y", a space from [SP] and the city.
        SaveMacro(folder, Spooler.ItemType.DriversLicense, Field("[FN]", Spooler.TabModeEnum.Tab_Allways, 3),
                  Field("[LN]", Spooler.TabModeEnum.Tab_On_TooShort, 10), Field("[DL]", Spooler.TabModeEnum.Tab_On_TooShort, 8), birth,
                  Field("[STATIC]", Spooler.TabModeEnum.Tab_Never, 0, "x-y"), Field("[SP]", Spooler.TabModeEnum.Tab_Never),
                  Field("[CT]", Spooler.TabModeEnum.Tab_Never))
        ' A credit-card macro for the same window is not played for a licence.
        SaveMacro(folder, Spooler.ItemType.CreditCard, Field("[STATIC]", Spooler.TabModeEnum.Tab_Never, 0, "wrong"))

        ' The expected text shows upper-case swipe names and city, such as AUSTIN, typed in mixed
        ' case, such as Austin.
        Assert.Equal("Joh" & vbTab & "Doe" & vbTab & "123456781985-06-14x-y Austin", SwipeAndPlay(DLSwipe, Spooler.ItemType.DriversLicense))
        With RentaRex.mParseFields.cReader
            Assert.Equal("DriverLicense", .CardType)
            ' The licence number is the part of "63601512345678" after the six-digit IIN 636015.
            Assert.Equal(New String() {"John", "Quincy", "Doe", "Austin", "TX", "12345678", "78701"},
                         New String() {.DL.FirstName, .DL.MiddleName, .DL.LastName, .DL.City, .DL.State, .DL.LicenseNumber, .DL.ZipCode})
        End With
    End Sub

    <Fact> Public Sub CreditAndPlayersCardMacrosTypeTheirCardsFields()
        Dim folder As String = MacroFolder()
        SaveMacro(folder, Spooler.ItemType.CreditCard, Field("[CCNAME]", Spooler.TabModeEnum.Tab_Allways), Field("[CCNUM]", Spooler.TabModeEnum.Tab_Never, 4),
                  Field("[CCEXPM]", Spooler.TabModeEnum.Tab_Never), Field("[STATIC]", Spooler.TabModeEnum.Tab_Never, 0, "/"), Field("[CCEXPY]", Spooler.TabModeEnum.Tab_Never))
        ' "DOE/JOHN" is typed as "JOHN DOE" followed by a tab. [CCNUM] with length 4 keeps "4111",
        ' and the expiry is split into a month and a four-digit year around the static "/".
        Assert.Equal("JOHN DOE" & vbTab & "411112/2027", SwipeAndPlay("]M%B4111111111111111^DOE/JOHN^2712101?;4111111111111111=2712101?", Spooler.ItemType.CreditCard))

        ' The sample player.spec.xml: PID 1:8, PLV 9:10, PEX 11:14.
        SaveMacro(folder, Spooler.ItemType.PlayersClub, Field("[PID]", Spooler.TabModeEnum.Tab_Allways), Field("[PLV]", Spooler.TabModeEnum.Tab_Allways),
                  Field("[PEX]", Spooler.TabModeEnum.Tab_Never))
        ' Per the spec positions, ";1234567801A123?" is cut into 12345678, 01 and A123.
        Assert.Equal("12345678" & vbTab & "01" & vbTab & "A123", SwipeAndPlay("]M;1234567801A123?", Spooler.ItemType.PlayersClub))
    End Sub

    <Fact> Public Sub NoErrorEscapesProcessRaw()
        ' The card reader fails on no text; a licence swipe with no settings loaded fails too.
        Assert.ThrowsAny(Of Exception)(Function() New ZenriTra.CardReader(Nothing))
        RentaRex.mParseFields.ProcessRaw(Nothing)
        ' Each test's Dispose leaves dlSettings as Nothing, so this licence swipe fails inside
        ' ProcessRaw, and the error must not escape.
        RentaRex.mParseFields.ProcessRaw(DLSwipe)
    End Sub
    <Fact> Public Sub SwipeLogIsSentByFtpAndARefusedLoginIsReported()
        Dim folder As String = MacroFolder()
        ' served is the FTP server's root; the file to send stays in folder, outside it.
        Dim served As String = Directory.CreateDirectory(Path.Combine(folder, "served")).FullName
        Dim data As Byte() = {1, 2, 3, 0, 255}
        ' The bytes are arbitrary; the upload is checked byte for byte.
        File.WriteAllBytes(Path.Combine(folder, "DLSpooler.dll"), data)
        ' The upload is expected to be the file named as Data Source in this connection string.
        RentaRex.mDB.gDBConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & folder & "\DLSpooler.dll;Persist Security Info=False"

        ' Binding to port 0 lets the system pick a free port, which is released and handed to the
        ' FTP server.
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
        ' -w allows uploads, -d sets the served root, and -u and -P set the only login accepted.
        Start("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & port & " -w -d " & served & " -u spooler -P secret")
        ' A successful TCP connect shows the FTP server is listening before the form tries to
        ' send.
        Assert.True(WaitFor(Function()
                                Try
                                    Using c As New Net.Sockets.TcpClient("127.0.0.1", port)
                                        Return True
                                    End Using
                                Catch ex As Exception
                                    Return False
                                End Try
                            End Function))

        Using f As New RentaRex.fFTPSend
            f.Show()
            ' The server box takes the port after a colon.
            f.txtServer.Text = "127.0.0.1:" & port
            f.txtUser.Text = "spooler"
            f.txtPassword.Text = "secret"
            f.cmdSend.PerformClick()
            ' The status is asserted right after the click, so the send finishes within the click
            ' handler.
            Assert.StartsWith("Swipe log sent", f.lblStatus.Text)
            Assert.Equal(data, File.ReadAllBytes(Path.Combine(served, "DLSpooler.dll")))
            f.txtPassword.Text = "wrong"
            f.cmdSend.PerformClick()
            Assert.StartsWith("Not sent", f.lblStatus.Text)
            ' 530 is the FTP reply code for a refused login, so the server's reply appears in the
            ' status.
            Assert.Contains("530", f.lblStatus.Text)
        End Using
    End Sub
End Class
