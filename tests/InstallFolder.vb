Imports System.Collections.Generic
Imports System.IO
Imports System.Linq

' Files as a test found them: Dispose writes back those that were there and deletes those that
' were not.
Public Class KeptFiles
    Implements IDisposable
    ReadOnly Kept As New Dictionary(Of String, Byte())

    Public Sub New(ByVal ParamArray Files As String())
        For Each name As String In Files
            Kept(name) = If(File.Exists(name), File.ReadAllBytes(name), Nothing)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each pair As KeyValuePair(Of String, Byte()) In Kept
            If pair.Value Is Nothing Then File.Delete(pair.Key) Else File.WriteAllBytes(pair.Key, pair.Value)
        Next
    End Sub
End Class

Public Module Processes
    ' The command lines (arguments joined by spaces) of the running processes whose command line
    ' holds Text, by process id.
    Public Function CommandLines(ByVal Text As String) As Dictionary(Of Integer, String)
        Dim found As New Dictionary(Of Integer, String)
        For Each proc As String In Directory.GetDirectories("/proc").Where(Function(d) IsNumeric(Path.GetFileName(d)))
            Try
                Dim cmd As String = File.ReadAllText(proc & "/cmdline").Replace(ChrW(0), " ")
                If cmd.Contains(Text) Then found(CInt(Path.GetFileName(proc))) = cmd
            Catch ex As IOException
            End Try
        Next
        Return found
    End Function
End Module
