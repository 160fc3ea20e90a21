' Main decides at startup whether the application may run, using a settings record stored next to
' the executable, and then opens the main form. It sets LicenseMode, reads the macro folder from
' Configuration.xml into _MacFolder, and makes sure the spooler process is running before the form
' starts. The module also holds state that other code shares: the macro folder, the main form and
' the active macro. It provides screen-capture helpers built on user32/gdi32 device contexts, and
' macro lookups that load every file in the macro folder and match each one against a window
' title. Main must run first so that _MacFolder is set before GetMacros or HasMacro is called;
' DecryptDate and CheckDateTampering serve only the temporary-license branch of Main.
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Text
Imports SH1Lib
Imports XMLSettingsLib


Public Module Core


#Region "Global Declarations"
    Public CurrentType As String
    Public ActiveMacro As AdminModule.fMacro
    ''' <summary>
    ''' Path read from Configuration.xml in Main and scanned by GetMacros; it stays Nothing if
    ''' reading the XML fails.
    ''' </summary>
    Public _MacFolder As String
    Public fMain As AdminModule.fMain
    ''' <summary>
    ''' Main sets LicenseMode to "demo" or "ok" before the main form runs; Help_PDF is built from
    ''' the startup folder when the module initializes.
    ''' </summary>
    Public LicenseMode As String, Help_PDF As String = Application.StartupPath + "\Help.pdf"
#End Region

#Region "Copy Portion of Screen"
    ''' <summary>
    ''' Copies the given rectangle of the window's device context into a new bitmap of the same
    ''' size; because source and destination sizes are equal, StretchBlt does a plain copy. The
    ''' caller owns the returned bitmap and should dispose it.
    ''' </summary>
    Public Function Grab_Area(ByVal HandleInt As Integer, ByVal Area As Rectangle) As Bitmap
        Dim TheWidth As Integer
        Dim TheHeight As Integer
        Dim ShotBitmap As Bitmap
        Dim ShotGraphics As Graphics
        Dim DesktophDC As Integer
        Dim ShothDC As IntPtr

        ' Nothing is returned when the width or the height is zero.
        If Area.Width = 0 Or Area.Height = 0 Then Exit Function

        ' The DC from GetDC is released with ReleaseDC using the same handle, after the copy has
        ' finished.
        DesktophDC = GetDC(HandleInt)

        TheWidth = Area.Width
        TheHeight = Area.Height

        ShotBitmap = New Bitmap(TheWidth, TheHeight)
        ShotGraphics = Graphics.FromImage(ShotBitmap)
        ' GetHdc locks the Graphics object, so ReleaseHdc must come before Dispose or any further
        ' drawing on it.
        ShothDC = ShotGraphics.GetHdc

        ' Example: Area (100, 50, 200, 80) copies source pixels x 100–299, y 50–129 to position
        ' 0,0 of a 200×80 bitmap.
        StretchBlt(ShothDC.ToInt32, 0, 0, TheWidth, TheHeight, DesktophDC, Area.X, Area.Y, TheWidth, TheHeight, SRCCOPY)

        ShotGraphics.ReleaseHdc(ShothDC)
        ShotGraphics.Dispose()

        ReleaseDC(HandleInt, DesktophDC)

        Return ShotBitmap
    End Function
#End Region

#Region "Copy Screen"
    ''' <summary>
    ''' Captures from origin 0,0 of the DC returned by GetDC, sizing the copy from the window's
    ''' outer rectangle, minus the caption-button height and a fixed 27 pixels.
    ''' </summary>
    Public Function Grab_Window(ByVal HandleInt As Integer) As Bitmap
        Dim TheWidth As Integer, TheHeight As Integer, ShotBitmap As Bitmap, ShotGraphics As Graphics
        Dim DesktophDC As Integer, ShothDC As IntPtr
        Dim WinRect As RECT, TheMethodReturned As Integer, ThisArea As Rectangle

        DesktophDC = GetDC(HandleInt)

        WinRect = New RECT
        ' GetWindowRect fills WinRect by reference in screen coordinates; only its width and
        ' height are used below.
        TheMethodReturned = (GetWindowRect(HandleInt, WinRect))

        ThisArea.Width = WinRect.Right - WinRect.Left
        ThisArea.Height = WinRect.Bottom - WinRect.Top
        ' Example: a 400-pixel-tall window with SM_CYSIZE of 22 gives 400 − 22 − 27 = 351 rows. A
        ' zero or negative result makes the Bitmap constructor throw.
        ThisArea.Height = ThisArea.Height - Core.GetSystemMetrics(SM_CYSIZE)
        ThisArea.Height = ThisArea.Height - 27

        TheWidth = ThisArea.Width
        TheHeight = ThisArea.Height

        ShotBitmap = New Bitmap(TheWidth, TheHeight)
        ShotGraphics = Graphics.FromImage(ShotBitmap)
        ShothDC = ShotGraphics.GetHdc

        StretchBlt(ShothDC.ToInt32, 0, 0, TheWidth, TheHeight, DesktophDC, 0, 0, TheWidth, TheHeight, SRCCOPY)

        ShotGraphics.ReleaseHdc(ShothDC)
        ShotGraphics.Dispose()

        ReleaseDC(HandleInt, DesktophDC)

        Return ShotBitmap
    End Function
#End Region

#Region "Screen Grabbing API's"
    Public Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Public Declare Function GetActiveWindow Lib "user32" () As Integer
    Public Declare Function GetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As System.Text.StringBuilder, ByVal cch As Integer) As Long
    Public Declare Function GetForegroundWindow Lib "user32" () As Integer
    Public Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hwnd As Integer, ByVal lpClassName As System.Text.StringBuilder, ByVal nMaxCount As Integer) As Integer
    Public Declare Function BringWindowToTop Lib "user32" (ByVal hwnd As Integer) As Integer
    Public Declare Function GetDesktopWindow Lib "user32" () As Integer
    Public Declare Function GetDC Lib "user32" (ByVal hwnd As Integer) As Integer
    ''' <summary>
    ''' Raster operation that copies source pixels unchanged.
    ''' </summary>
    Public Const SRCCOPY As Integer = &HCC0020
    Public Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer
    Public Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Integer, ByVal hdc As Integer) As Integer
    Public Declare Function GetWindowRect Lib "user32" (ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer
    Public Declare Function GetSystemMetrics Lib "user32" (ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' GetSystemMetrics indexes for the height and width of caption buttons.
    ''' </summary>
    Public Const SM_CYSIZE As Integer = 31
    Public Const SM_CXSIZE As Integer = 30
    ''' <summary>
    ''' Field order matches the Win32 RECT (left, top, right, bottom), which lets GetWindowRect fill
    ''' it by reference.
    ''' </summary>
    Public Structure RECT
        Dim Left As Integer
        Dim Top As Integer
        Dim Right As Integer
        Dim Bottom As Integer
    End Structure
#End Region

#Region "Class Objects"
    ''' <summary>
    ''' Pairs a name with an ItemType; the constructor only stores both.
    ''' </summary>
    Public Class ItemDetails
        Public Name As String
        Public pType As ItemType
        Public Sub New(ByVal Name As String, ByVal pType As ItemType)
            Me.pType = pType
            Me.Name = Name
        End Sub
    End Class
#End Region

#Region "Main Application Code"
    Public IsThisASave As Boolean
    <System.STAThread()> Sub Main()
        Dim iDaysLeft As Integer
        Dim x As Manager = New Manager
        Dim susi As New Crypto()
        Dim sPath As String = Application.StartupPath
        ' If the settings record file is missing, Main shows an expiry message, starts the
        ' activation program and exits without opening the main form.
        Dim IRFile As System.IO.FileInfo = New System.IO.FileInfo(Application.StartupPath + "\poly.dll")

        If IRFile.Exists = False Then
            MsgBox("Your demo time has expired! Please contact Seltanor or your sales representative for assistance at (555) 555-0100. If you have a valid license you may try using the Activation Wizard.", , "DL Data")
            Diagnostics.Process.Start(IO.Path.Combine(Application.StartupPath, "ElnoVex.exe"))
            Application.Exit()
            Exit Sub
        End If

        ' In the branches below, S2 holds the installed license code, D1 the demo end date
        ' (encoded for a temporary license) and D2 the date of the last accepted start.
        Dim poly As Settings = x.Load(sPath & "\poly.dll")

        ' An empty S2 selects the demo path, and a D1 of "|" marks a demo that has never been
        ' started.
        If poly.S2 = "" Then 'if S2 is blank meaning demo
            If poly.D1 = "|" Then 'if the D1 is blank meaning demo still fresh or new with no date tampering yet 

                ' A marker file at the root of the startup drive records that a demo was already
                ' started once. If it exists while the record still looks fresh, the demo counts
                ' as expired and the record file is deleted.
                Dim sysFile As New System.IO.FileInfo(IO.Path.GetPathRoot(Application.StartupPath) & "osi_c.sys")
                If sysFile.Exists = False Then
                    CreateDMfile()
                Else
                    MsgBox("Your demo time has expired! Please contact Seltanor or your sales representative for assistance at (555) 555-0100.", , "DL Data")
                    IRFile.Delete()
                    Diagnostics.Process.Start(IO.Path.Combine(Application.StartupPath, "ElnoVex.exe"))
                    Application.Exit()
                    Exit Sub
                End If

                ' Starting a demo sets D1 to today plus 30 days and D2 to today, so the first
                ' message reports 30 days.
                poly.D1 = CStr(Date.Today.AddDays(30))
                poly.D2 = Date.Today.ToShortDateString
                x.Save(poly, Application.StartupPath + "\poly.dll")
                iDaysLeft = DateDiff("d", Date.Today.ToShortDateString(), poly.D1)
                MsgBox("You have " & CStr(iDaysLeft) & " days left for the demo.", , "DL Data")
                LicenseMode = "demo"
            Else 'if D2 is blank then ther has been clock tampering 
                ' A running demo must have D2. When D2 is empty, End stops the process at once
                ' without calling Application.Exit.
                If poly.D2 = "" Then
                    MsgBox("License tampering detected. This is not allowed! DL Data will no longer function until activated with a valid license.", vbCritical, "DL Data")
                    IRFile.Delete()
                    End
                End If
                Dim TodaysDate As Date = Date.Today.ToShortDateString
                'check if date is tampered
                'check if the date is lower than current date which means clock was moved backwards by using the lowest date
                If TodaysDate < poly.D2 Then
                    MsgBox("Clock tampering detected. This is not allowed! DL Data will no longer function until activated with a valid license.", vbCritical, "DL Data")
                    IRFile.Delete()
                    End
                End If
                'check if the date exceeded the 30 days which means you reached the end date of demo but clock moved forward by using D1 date
                If TodaysDate > poly.D1 Then
                    MsgBox("Clock tampering detected. This is not allowed! DL Data will no longer function until activated with a valid license.", vbCritical, "DL Data")
                    IRFile.Delete()
                    End
                End If
                ' Example: a D1 ten days ahead gives 10. Zero or less deletes the record and opens
                ' the activation program.
                iDaysLeft = DateDiff("d", Date.Today.ToShortDateString(), poly.D1)
                If iDaysLeft <= 0 Then
                    MsgBox("Your demo time has expired! Please contact Seltanor or your sales representative for assistance at (555) 555-0100", , "DL Data")
                    IRFile.Delete()
                    Diagnostics.Process.Start(IO.Path.Combine(Application.StartupPath, "ElnoVex.exe"))
                    Application.Exit()
                    Exit Sub
                End If
                MsgBox("You have " & CStr(iDaysLeft) & " days left for the demo.  ", , "DL Data")
                ' D2 moves forward to today on each accepted start, so a later backward change of
                ' the clock is caught by the check above.
                poly.D2 = Date.Today.ToShortDateString
                x.Save(poly, Application.StartupPath + "\poly.dll")
                LicenseMode = "demo"
            End If
        Else 'this is were the actual licensing is checked when S2 is not blank
            'Construct the Validation code
            Dim HDSerial As String = Trim(susi.getHDSerial())
            ' When the disk serial is blank, the OS serial from its eleventh character on takes
            ' its place. Either serial is joined with the product name to build both codes.
            If HDSerial = "" Then
                HDSerial = Mid(susi.getOSSerial, 11)
            End If
            ' Each code is the first 16 characters of the encrypted text, upper-cased, with "/",
            ' "\" and "+" replaced by "Z", "A" and "P".
            Dim DMValidationNum As String = susi.Encrypt(HDSerial & poly.ProductName, "LICENSE_KEY_PLACEHOLDER")
            DMValidationNum = Left(DMValidationNum, 16)
            DMValidationNum = DMValidationNum.ToUpper
            DMValidationNum = DMValidationNum.Replace("/", "Z")
            DMValidationNum = DMValidationNum.Replace("\", "A")
            DMValidationNum = DMValidationNum.Replace("+", "P")
            ' Built in the same way with a different key, this second code marks a temporary
            ' license.
            Dim HacValidationNum As String = susi.Encrypt(HDSerial & poly.ProductName, "TEMP_LICENSE_KEY_PLACEHOLDER")
            HacValidationNum = Left(HacValidationNum, 16)
            HacValidationNum = HacValidationNum.ToUpper
            HacValidationNum = HacValidationNum.Replace("/", "Z")
            HacValidationNum = HacValidationNum.Replace("\", "A")
            HacValidationNum = HacValidationNum.Replace("+", "P")
            ' S2 equal to the first code means a full license, and equal to the second a temporary
            ' one. Anything else deletes the record with Kill and exits to the activation program.
            Select Case poly.S2 'checking to see what license was installed either demo or people type.
                Case DMValidationNum
                    LicenseMode = "ok"
                Case HacValidationNum
                    If poly.D2 = "" Then
                        MsgBox("License tampering detected. This is not allowed! DL Data will no longer function until activated with a valid license.", vbCritical, "DL Data")
                        IRFile.Delete()
                        End
                    End If
                    ' For a temporary license, D1 holds the end date in letter-encoded form.
                    ' DecryptDate decodes it and CDate parses it; a malformed value makes CDate
                    ' throw.
                    Dim todaystring As String = DecryptDate(poly.D1)
                    Dim todaysdate As Date = CDate(todaystring)
                    ' The end date is passed as a Date into a String parameter; the result is "ok"
                    ' only when today lies between D2 and the end date.
                    Select Case CheckDateTampering(todaysdate, poly.D2)
                        Case "ok"
                            'dont do anything
                        Case Else
                            MsgBox("Clock tampering detected. This is not allowed! DL Data will no longer function until activated with a valid license.", vbCritical, "DL Data")
                            End
                    End Select
                    ' Days are counted from Now to the end date. At 90 or fewer a reminder
                    ' appears, and at zero or fewer the expiry message also appears, the record is
                    ' deleted and the activation program starts.
                    iDaysLeft = DateDiff(DateInterval.Day, Now, todaysdate)
                    If iDaysLeft <= 90 Then MsgBox("You have " & CStr(iDaysLeft) & " days left for the temporary license. Please contact your Seltanor salesman to make it permanent. (555)555-0100", , "DL Data")
                    If iDaysLeft <= 0 Then
                        MsgBox("Your temporary license has expired! Please contact Seltanor or your sales representative for assistance at (555) 555-0100", , "DL Data")
                        IRFile.Delete()
                        Diagnostics.Process.Start(IO.Path.Combine(Application.StartupPath, "ElnoVex.exe"))
                        Application.Exit()
                        Exit Sub
                    End If
                    LicenseMode = "ok"
                Case Else
                    MsgBox("DL Data is not licensed on this computer. Please contact Seltanor for assistance at (555)555-0100.", MsgBoxStyle.Information, "No Validate License Found!")
                    Kill(sPath & "\poly.dll")
                    Diagnostics.Process.Start(IO.Path.Combine(Application.StartupPath, "ElnoVex.exe"))
                    Application.Exit()
                    Exit Sub
            End Select
        End If

        ' Errors while reading the configuration are swallowed, leaving _MacFolder unset.
        ' GetMacros then returns Nothing, because Directory.Exists is False for Nothing.
        Try
            Dim SettingsHolder As New DataSet("Global")
            SettingsHolder.ReadXml(Application.StartupPath + "\Configuration.xml")

            ' Only the first row of the Settings table is read.
            _MacFolder = (SettingsHolder.Tables("Settings").Rows(0)("MacroFolder"))
            SettingsHolder.Dispose()
            SettingsHolder = Nothing
        Catch ex As Exception

        End Try
        fMain = My.Forms.fMain
        'start spooler if not active
        Dim DataPro As Process() = Process.GetProcessesByName("DLSpooler")
        Dim nProcess As Process
        Dim trigger As Boolean
        For Each nProcess In DataPro
            Dim srtProcessName As String = nProcess.ProcessName 'contains process name
            If srtProcessName = "DLSpooler" Then
                trigger = True
                Exit For
            End If
        Next
        If trigger = False Then 'the program is not running start it
            Dim Spooler As New Process()
            Spooler.StartInfo.FileName = IO.Path.Combine(Application.StartupPath, "DLSpooler.exe")
            Spooler.Start()
        End If
        nProcess = Nothing
        DataPro = Nothing
        ' Application.Run blocks until the main form closes.
        Application.Run(fMain)
        Application.Exit()

    End Sub


#End Region

#Region "Locates Path and Strips Path"
    ''' <summary>
    ''' Returns the text after the last backslash, e.g. "C:\a\b.txt" gives "b.txt". A trailing
    ''' backslash gives "", and a path with no backslash returns Nothing.
    ''' </summary>
    Public Function StripPath(ByVal SourcePath As String) As String
        Dim NewString As String
        Dim FilterChar As Short
        FilterChar = InStrRev(SourcePath, "\")

        If FilterChar > 0 Then
            NewString = Right(SourcePath, Len(SourcePath) - FilterChar)
            Return NewString
        End If
    End Function
#End Region

    Private Function Validate() As Boolean

    End Function

#Region "This Function Retrieves Macro Objects based on passed WIndowText"
    ''' <summary>
    ''' Returns True at the first loaded macro whose settings Type equals MacroType, and False when
    ''' none match or GetMacros returns Nothing.
    ''' </summary>
    Public Function HasMacro(ByVal MacroType As ItemType, ByVal WindowName As String) As Boolean

        Dim AllMacros() As MacroObject = Core.GetMacros(WindowName)
        If AllMacros Is Nothing Then Return False

        For Each MyMacro As MacroObject In AllMacros
            If MyMacro IsNot Nothing Then
                If MyMacro.Settings.Type = MacroType Then
                    Return True
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' Builds a MacroObject from every file in the macro folder and keeps those whose WindowText
    ''' matches the start of the given text. Returns Nothing when the folder is missing or nothing
    ''' matches.
    ''' </summary>
    Public Function GetMacros(ByVal WindowText As String) As MacroObject()

        Dim Monitor As String = _MacFolder

        If Directory.Exists(Monitor) Then

            Dim Files() As String = Directory.GetFiles(Monitor)
            Dim _Macro As MacroObject
            Dim Macros() As MacroObject

            Dim MacroFile As String

            For Each MacroFile In Files

                ' Process file name
                _Macro = New MacroObject(MacroFile)
                Dim CompareText As String = WindowText
                ' Example: macro text "Notepad" against window "Notepad - a.txt" compares
                ' "Notepad" with the first 7 characters and matches. A macro text longer than the
                ' window text must equal it exactly.
                If _Macro.Settings.WindowText.Length < WindowText.Length Then
                    CompareText = WindowText.Substring(0, Len(_Macro.Settings.WindowText))
                End If
                If _Macro.Settings.WindowText = CompareText Then
                    Dim tMax As Integer
                    Try
                        ' On the first match Macros is Nothing, so GetUpperBound throws and the
                        ' Catch creates a one-element array; each later match grows the array by
                        ' one.
                        ReDim Preserve Macros(Macros.GetUpperBound(0) + 1)
                        tMax = Macros.GetUpperBound(0)
                    Catch ex As Exception
                        ReDim Macros(0)
                        tMax = 0
                    End Try
                    Macros(tMax) = _Macro
                End If


            Next

            Return Macros
        End If

    End Function
#End Region

#Region "Create DM File"
    ''' <summary>
    ''' Writes the drive-root marker file that Main checks before starting a fresh demo;
    ''' StreamWriter overwrites any existing content.
    ''' </summary>
    Sub CreateDMfile()
        Dim sysPath As String = IO.Path.GetPathRoot(Application.StartupPath) & "osi_c.sys"
        Dim sysPtr As New StreamWriter(sysPath)
        sysPtr.Write("dm")
        sysPtr.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Maps letters A–J to digits 0–9, drops any other character, and inserts slashes according to
    ''' length. Six digits give M/D/YYYY, seven give M/DD/YYYY and eight give MM/DD/YYYY. Example:
    ''' "BCDEFG" gives "123456" and then "1/2/3456". Any other length is returned without slashes.
    ''' </summary>
    Private Function DecryptDate(ByVal Thedate As String) As String
        'DECRYPTION
        Dim DdateString As String
        Dim Letters(9) As String
        Letters(0) = "A"
        Letters(1) = "B"
        Letters(2) = "C"
        Letters(3) = "D"
        Letters(4) = "E"
        Letters(5) = "F"
        Letters(6) = "G"
        Letters(7) = "H"
        Letters(8) = "I"
        Letters(9) = "J"
        Dim LoopController As Integer
        For LoopController = 1 To Len(Thedate)
            Select Case Mid(Thedate, LoopController, 1)
                Case "A"
                    DdateString = DdateString & "0"
                Case "B"
                    DdateString = DdateString & "1"
                Case "C"
                    DdateString = DdateString & "2"
                Case "D"
                    DdateString = DdateString & "3"
                Case "E"
                    DdateString = DdateString & "4"
                Case "F"
                    DdateString = DdateString & "5"
                Case "G"
                    DdateString = DdateString & "6"
                Case "H"
                    DdateString = DdateString & "7"
                Case "I"
                    DdateString = DdateString & "8"
                Case "J"
                    DdateString = DdateString & "9"
            End Select
        Next
        Select Case Len(DdateString)
            Case 6
                DdateString = Mid(DdateString, 1, 1) & "/" & Mid(DdateString, 2, 1) & "/" & Mid(DdateString, 3, 4)
            Case 7
                DdateString = Mid(DdateString, 1, 1) & "/" & Mid(DdateString, 2, 2) & "/" & Mid(DdateString, 4, 4)
            Case 8
                DdateString = Mid(DdateString, 1, 2) & "/" & Mid(DdateString, 3, 2) & "/" & Mid(DdateString, 5, 4)
        End Select
        Return DdateString
    End Function

    ''' <summary>
    ''' Returns "WeGotTamper" when today is before D2 or after D1, and "ok" otherwise; VB converts
    ''' both strings to Date for the comparisons.
    ''' </summary>
    Private Function CheckDateTampering(ByVal D1 As String, ByVal D2 As String) As String
        Dim [CDate] As Date 'contains current date
        Dim CheckDate As String = "ok"
        ' The round trip through a short date string leaves the time at midnight, so only whole
        ' days are compared.
        [CDate] = Date.Today.ToShortDateString

        If [CDate] < D2 Then

            CheckDate = "WeGotTamper"
        End If

        If [CDate] > D1 Then
            CheckDate = "WeGotTamper"
        End If

        Return CheckDate
    End Function
End Module
