' Finds and captures other applications' windows through user32 and gdi32 calls, and checks window
' titles against saved macro files. FindWindowByTitle turns a title prefix into a window handle by
' scanning running processes. Grab_Window copies that window's pixels into a new bitmap.
' HasTitleBeenUsed reads each file in the workspace Macros folder through GeWindowText and checks
' whether its stored window text equals a given title.
Imports System
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing


Module mWinHelper



    Declare Function BringWindowToTop Lib "user32" Alias "BringWindowToTop" (ByVal hwnd As Integer) As Integer
    Declare Function GetForegroundWindow Lib "user32" Alias "GetForegroundWindow" () As Integer
    Declare Function GetWindowText Lib "user32" Alias "GetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As System.Text.StringBuilder, ByVal cch As Integer) As Long
    Declare Function GetWindowRect Lib "user32" (ByVal hwnd As Int32, ByRef lpRect As RECT) As Int32
    Declare Function GetDC Lib "user32" (ByVal hwnd As Int32) As Int32
    Declare Function GetSystemMetrics Lib "user32" (ByVal nIndex As Int32) As Int32
    Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Int32, ByVal x As Int32, ByVal y As Int32, ByVal nWidth As Int32, ByVal nHeight As Int32, ByVal hSrcDC As Int32, ByVal xSrc As Int32, ByVal ySrc As Int32, ByVal nSrcWidth As Int32, ByVal nSrcHeight As Int32, ByVal dwRop As Int32) As Int32
    Declare Function ReleaseDC Lib "user32" (ByVal hwnd As Int32, ByVal hdc As Int32) As Int32
    Declare Function GetClassName Lib "user32" Alias "GetClassNameA" (ByVal hwnd As Integer, ByVal lpClassName As StringBuilder, ByVal nMaxCount As Integer) As Integer

    Public Structure RECT
        Dim Left As Int32
        Dim Top As Int32
        Dim Right As Int32
        Dim Bottom As Int32
    End Structure

    Public Const SRCCOPY = &HCC0020
    Public Const SM_CXSIZE = 30
    Public Const SM_CYSIZE = 31


    ''' <summary>
    ''' Returns the main window handle of the first process whose trimmed title starts with the
    ''' text, ignoring case, or 0 when no title does; searching "calc" matches the title
    ''' "Calculator".
    ''' </summary>
    Function FindWindowByTitle(ByVal Text As String) As Integer
        Dim PHandleInt As Integer
        Dim localProcesses() As Process = System.Diagnostics.Process.GetProcesses(System.Environment.MachineName)

        PHandleInt = 0
        Text = UCase(Trim(Text))

        For Each P As Process In localProcesses

            Dim sWindowTitle As String = Trim(P.MainWindowTitle)

            ' Longer titles are cut to the search length, so an empty search text matches the
            ' first process listed.
            If sWindowTitle.Length > Text.Length Then
                sWindowTitle = UCase(Trim(sWindowTitle.Substring(0, Text.Length)))
            Else
                sWindowTitle = UCase(Trim(sWindowTitle))
            End If

            If sWindowTitle = Text Then
                FindWindowByTitle = P.MainWindowHandle.ToInt32
                Exit For
            End If
        Next

    End Function


    ''' <summary>
    ''' The comparison is exact and case-sensitive; gWorkspace is joined to "Macros" without a
    ''' separator, so it needs a trailing one.
    ''' </summary>
    Function HasTitleBeenUsed(ByVal _Title As String) As Boolean

        Dim _Files() As String = IO.Directory.GetFiles(gWorkspace & "Macros")

        For Each _File As String In _Files
            If GeWindowText(_File) = _Title Then HasTitleBeenUsed = True
        Next

    End Function


    Private Function GeWindowText(ByVal sPath As String) As String

        ' Load is outside the Try, so a file that isn't valid XML throws to the caller.
        Dim xDoc As XDocument = XDocument.Load(sPath)
        Dim RootElement As XElement = xDoc.Root
        GeWindowText = ""

        Try
            GeWindowText = RootElement.<Settings>.<WindowText>.Value
        Catch ex As Exception
        End Try

    End Function


    Function Grab_Window(ByVal HandleInt As Integer) As Drawing.Bitmap

        ' GetDC gives the client-area context, so copying starts at the client origin while the
        ' size comes from the full window rectangle.
        Dim hdc As Int32 = GetDC(HandleInt)
        Dim rc As New RECT

        GetWindowRect(HandleInt, rc)

        Dim rcWidth As Int32 = rc.Right - rc.Left
        Dim rcHeight As Int32 = rc.Bottom - rc.Top

        ' For an 800 by 600 window with a caption-button height of 22, the bitmap is 800 by 551.
        rcHeight = rcHeight - GetSystemMetrics(SM_CYSIZE)
        rcHeight = rcHeight - 27

        Dim bmp As New Drawing.Bitmap(rcWidth, rcHeight)
        Dim g As Graphics = System.Drawing.Graphics.FromImage(bmp)
        Dim new_hdc As IntPtr = g.GetHdc
        StretchBlt(new_hdc.ToInt32, 0, 0, rcWidth, rcHeight, hdc, 0, 0, rcWidth, rcHeight, SRCCOPY)

        ' Both device contexts are released before returning; the caller owns the bitmap and must
        ' dispose of it.
        g.ReleaseHdc(new_hdc)
        g.Dispose()
        ReleaseDC(HandleInt, hdc)

        Return bmp
    End Function

End Module
