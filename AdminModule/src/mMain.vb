' Shared application state and helpers. InitApp must run first: it creates the workspace and
' Macros folders, sets gMacFolder from Configuration.xml beside the executable (or the workspace
' Macros folder), and kills a running DLSpooler process. EndSpooler kills that process the same
' way, and FinApp starts DLSpooler.exe from the startup folder when none is running. The remaining
' functions take the text after the last path separator, collect MacroElement tags from a tree
' view's top-level nodes, and copy a region of a window into a bitmap through mWinHelper
' device-context calls.
Imports EMngr
Imports System.Drawing.Imaging

Module mMain

    Public gWorkspace As String
    Public gMacFolder As String
    Public gLicMode As String = ""
    Public gCurrentType As String
    Public gActiveMacro As fMacro

    Public IsThisASave As Boolean

    Public Sub InitApp()

        ' Set up Workspace and/or parameters
        ' ----------------------------------
        Try
            ' The trailing backslash lets "Macros" be appended directly below.
            gWorkspace = "C:\ProgramData\SeltaNor\RentaRex\"
            If Not IO.Directory.Exists(gWorkspace) Then
                IO.Directory.CreateDirectory(gWorkspace)
            End If

            If Not IO.Directory.Exists(gWorkspace & "Macros") Then
                IO.Directory.CreateDirectory(gWorkspace & "Macros")
            End If
            Dim ds As New DataSet("Global")

            ' Without the install folder's Configuration.xml the folder defaults to Workspace plus
            ' Macros, with no trailing backslash.
            If IO.File.Exists(Application.StartupPath & "\Configuration.xml") Then
                ds.ReadXml(Application.StartupPath & "\Configuration.xml")
                ' Set Macros Folder
                gMacFolder = ds.Tables("Settings").Rows(0).Item("MacroFolder")
                ds.Dispose()
                ds = Nothing
            Else
                gMacFolder = gWorkspace & "Macros"
            End If

        Catch ex As Exception
            ' Do nothing
        End Try

        Dim myProcessesByName() As Process
        ' GetProcessesByName already filters by name, so the first entry matches the check below,
        ' and Exit For means only one instance is killed.
        myProcessesByName = Process.GetProcessesByName("DLSpooler")  'Kill any unwanted Process if Exists
        Dim myProcess As Process
        For Each myProcess In myProcessesByName
            If (myProcess.ProcessName = "DLSpooler") Then
                myProcess.Kill()
                Exit For
            End If
        Next
        myProcess = Nothing
        myProcessesByName = Nothing
    End Sub

    Public Sub EndSpooler()

        Dim myProcessesByName() As Process
        myProcessesByName = Process.GetProcessesByName("DLSpooler")
        Dim myProcess As Process

        For Each myProcess In myProcessesByName
            If (myProcess.ProcessName = "DLSpooler") Then
                myProcess.Kill()
                Exit For
            End If
        Next
        myProcess = Nothing
        myProcessesByName = Nothing

    End Sub

    Public Sub FinApp()
        ' Shutdown stuff

        Try
            Dim blnExist As Boolean
            Dim myProcessesByName() As Process
            myProcessesByName = Process.GetProcessesByName("DLSpooler")

            Dim myProcess As Process
            For Each myProcess In myProcessesByName
                If (myProcess.ProcessName = "DLSpooler") Then
                    blnExist = True
                    Exit For
                End If
            Next

            ' The spooler is launched only when no DLSpooler process was found, and Start does not
            ' wait for it.
            If blnExist = False Then
                ' Start the SERVER
                Dim Spooler = New Process()
                Spooler.StartInfo.FileName = IO.Path.Combine(Application.StartupPath, "DLSpooler.exe")
                Spooler.Start()
            End If
            myProcess = Nothing
            myProcessesByName = Nothing
        Catch ex As Exception

        End Try
    End Sub

    Public Function StripName(ByVal SourcePath As String) As String
        ' remove path
        Dim nPos As Short
        Dim Part As String

        ' Math.Max takes whichever separator comes later. For "C:\a/b.txt" (length 10), the
        ' backslash is at 3 and the slash at 5, so nPos is 5 and Right takes 10 - 5 = 5
        ' characters, "b.txt". A string with neither separator returns "".
        nPos = Math.Max(InStrRev(SourcePath, "\"), InStrRev(SourcePath, "/")) ' or after the last "/", as in paths from Mono's dialogs
        If nPos > 0 Then
            Part = Right(SourcePath, Len(SourcePath) - nPos)
            Return Part
        Else
            Return ""
        End If
    End Function

    Public Function StripPath(ByVal SourcePath As String) As String
        ' remove path
        Dim nPos As Short
        Dim Part As String

        ' Same as StripName, this returns the text after the last "\" or "/", not the directory
        ' part.
        nPos = Math.Max(InStrRev(SourcePath, "\"), InStrRev(SourcePath, "/")) ' or after the last "/", as in paths from Mono's dialogs
        If nPos > 0 Then
            Part = Right(SourcePath, Len(SourcePath) - nPos)
            Return Part
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Only top-level nodes are read. A Tag that is not a MacroElement raises InvalidCastException
    ''' and is skipped silently, while other errors are shown in a message box. A node with no Tag
    ''' adds Nothing to the list.
    ''' </summary>
    Public Function BuildElemetArray(ByVal tvIN As TreeView) As MacroElement()

        Dim elemarray As New ArrayList
        Dim elem As MacroElement
        Dim node As TreeNode

        For Each node In tvIN.Nodes
            Try
                elem = node.Tag
                elemarray.Add(elem)
            Catch ex As Exception
                If ex.GetType IsNot GetType(InvalidCastException) Then MsgBox(ex.Message)
            End Try
            ' Lets pending window messages run between nodes, so the UI keeps responding on large
            ' trees.
            Application.DoEvents()
        Next node

        ' ToArray with a type yields a MacroElement array instead of an Object array.
        BuildElemetArray = elemarray.ToArray(GetType(MacroElement))

    End Function

    Public Function Grab_Area(ByVal HandleInt As Integer, ByVal Area As Rectangle) As Bitmap

        ' this function grabs any region from a Window, Area is
        ' relative to the windows client rectangle.
        '
        ' PICTURES:  this means that picture borders are NOT captured.
        ' WINDOWS:  this means that windows borders are NOT captured.
        '
        If Area.Width = 0 Or Area.Height = 0 Then
            Return Nothing
        End If

        Dim WindowDC As Integer
        Dim W As Integer
        Dim H As Integer
        Dim myBmp As Bitmap
        Dim G As Graphics
        Dim HDC As IntPtr

        WindowDC = mWinHelper.GetDC(HandleInt)
        W = Area.Width
        H = Area.Height

        myBmp = New Bitmap(W, H)
        G = Graphics.FromImage(myBmp)
        HDC = G.GetHdc

        ' The source and destination sizes are both W by H, so StretchBlt copies pixels one to
        ' one, with no scaling.
        mWinHelper.StretchBlt(HDC.ToInt32, 0, 0, W, H, WindowDC, Area.X, Area.Y, _
                                     W, H, mWinHelper.SRCCOPY)

        ' The HDC from GetHdc must be released before the Graphics is disposed or drawn with
        ' again.
        G.ReleaseHdc(HDC)
        G.Dispose()

        mWinHelper.ReleaseDC(HandleInt, WindowDC)
        ' The device context has been released, and the caller owns the returned bitmap and should
        ' dispose it.
        Return myBmp

    End Function


End Module
