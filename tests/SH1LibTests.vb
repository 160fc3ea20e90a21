Imports System.Diagnostics
Imports System.IO
Imports Xunit

Public Class SH1LibTests
    ' Machine identity through the WMI stand-in: the volume serial of C: is the root file
    ' system's id (as stat reports it) and the OS serial is the machine id.
    <Fact> Public Sub HDSerialAndOSSerialAreThisMachines()
        Dim sh1 As New SH1Lib.Crypto
        Dim stat As Process = Process.Start(New ProcessStartInfo("stat", "-f -c %i /") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim fsid As String = stat.StandardOutput.ReadToEnd().Trim()
        stat.WaitForExit()
        Dim hd As String = sh1.getHDSerial()
        Assert.False(String.IsNullOrEmpty(hd))
        Assert.Equal(Convert.ToUInt64(fsid, 16), Convert.ToUInt64(hd, 16))
        Dim idFile As String = If(File.Exists("/etc/machine-id"), "/etc/machine-id", "/var/lib/dbus/machine-id")
        Assert.Equal(File.ReadAllText(idFile).Trim(), sh1.getOSSerial())
    End Sub
End Class
