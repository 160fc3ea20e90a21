' Stand-in for System.Management (WMI), which Mono does not implement and these machines do not
' have. It holds only the members that SH1Lib's Crypto calls: New ManagementObjectSearcher(query).Get,
' New ManagementObject(path) and the indexer by property name. The answers are this machine's own
' facts: Win32_DiskDrive from /sys/block, Win32_OperatingSystem from /etc/machine-id,
' Win32_LogicalDisk "C:" from the root file system's id (statfs), Win32_Processor from
' /proc/cpuinfo, Win32_NetworkAdapter from /sys/class/net.
Imports System.Runtime.InteropServices

Public Class ManagementObject
    Friend ReadOnly Properties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Friend Sub New()
    End Sub

    ''' <summary>An object path such as Win32_LogicalDisk="C:" (class, then its key's value).</summary>
    Public Sub New(ByVal path As String)
        Dim parts() As String = path.Split(New Char() {"="c}, 2)
        For Each o As ManagementObject In Machine.Instances(parts(0).Trim())
            If parts.Length = 2 AndAlso String.Equals(CStr(o("DeviceID")), parts(1).Trim().Trim(""""c), StringComparison.OrdinalIgnoreCase) Then
                Properties = o.Properties
            End If
        Next
    End Sub

    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            Dim value As Object = Nothing
            Properties.TryGetValue(propertyName, value)
            Return value
        End Get
    End Property
End Class

Public Class ManagementObjectCollection
    Implements IEnumerable

    Private ReadOnly Items As List(Of ManagementObject)

    Friend Sub New(ByVal items As List(Of ManagementObject))
        Me.Items = items
    End Sub

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return Items.GetEnumerator()
    End Function
End Class

Public Class ManagementObjectSearcher
    Private ReadOnly Query As String

    ''' <summary>A query of the form SELECT * FROM Class [WHERE Property=Value].</summary>
    Public Sub New(ByVal queryString As String)
        Query = queryString
    End Sub

    Public Function [Get]() As ManagementObjectCollection
        Dim words() As String = Query.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim at As Integer = Array.FindIndex(words, Function(w) w.Equals("FROM", StringComparison.OrdinalIgnoreCase))
        Dim found As New List(Of ManagementObject)
        Dim where() As String = Nothing
        If words.Length > at + 3 Then where = String.Join("", words, at + 3, words.Length - at - 3).Split("="c)
        For Each o As ManagementObject In Machine.Instances(words(at + 1))
            If where Is Nothing OrElse String.Equals(CStr(o(where(0))), where(1).Trim("'"c, """"c), StringComparison.OrdinalIgnoreCase) Then found.Add(o)
        Next
        Return New ManagementObjectCollection(found)
    End Function
End Class

''' <summary>Builds the WMI class instances from this machine's files.</summary>
Friend Module Machine
    ' CPUID leaf 1 EDX feature bits in order, as /proc/cpuinfo names them ("-" = reserved)
    Private ReadOnly EdxFlags() As String = Split("fpu vme de pse tsc msr pae mce cx8 apic - sep mtrr pge mca cmov pat pse36 pn clflush - dts acpi mmx fxsr sse sse2 ss ht tm ia64 pbe")

    <DllImport("libc")>
    Private Function statfs(ByVal path As String, <[In], Out> ByVal buf() As Byte) As Integer
    End Function

    Private Function ReadValue(ByVal file As String) As String
        If Not System.IO.File.Exists(file) Then Return Nothing
        Return System.IO.File.ReadAllText(file).Trim()
    End Function

    Private Function NewObject(ByVal ParamArray pairs() As Object) As ManagementObject
        Dim o As New ManagementObject()
        For i As Integer = 0 To pairs.Length - 1 Step 2
            o.Properties(CStr(pairs(i))) = pairs(i + 1)
        Next
        Return o
    End Function

    Private Function Folders(ByVal parent As String) As String()
        Dim list() As String = Directory.GetDirectories(parent)
        Array.Sort(list, StringComparer.Ordinal)
        Return list
    End Function

    Function Instances(ByVal className As String) As List(Of ManagementObject)
        Dim list As New List(Of ManagementObject)
        Select Case className.ToLowerInvariant()
            Case "win32_diskdrive"
                For Each dev As String In Folders("/sys/block")
                    If Directory.Exists(dev & "/device") Then list.Add(NewObject("DeviceID", Path.GetFileName(dev), "Model", ReadValue(dev & "/device/model")))
                Next
            Case "win32_operatingsystem"
                list.Add(NewObject("SerialNumber", If(ReadValue("/etc/machine-id"), ReadValue("/var/lib/dbus/machine-id"))))
            Case "win32_logicaldisk"
                ' C: is the root file system; its id is statfs's f_fsid, after seven words of the struct
                Dim buf(255) As Byte
                If statfs("/", buf) = 0 Then
                    Dim at As Integer = 7 * IntPtr.Size
                    list.Add(NewObject("DeviceID", "C:", "VolumeSerialNumber", BitConverter.ToUInt32(buf, at).ToString("X8") & BitConverter.ToUInt32(buf, at + 4).ToString("X8")))
                End If
            Case "win32_processor"
                list.Add(Processor())
            Case "win32_networkadapter"
                For Each dev As String In Folders("/sys/class/net")
                    ' ARPHRD_ETHER (1) is WMI's AdapterTypeId 0, Ethernet 802.3
                    list.Add(NewObject("DeviceID", Path.GetFileName(dev), "MACAddress", UCase(ReadValue(dev & "/address")), "AdapterTypeId", If(ReadValue(dev & "/type") = "1", CObj(0US), Nothing)))
                Next
        End Select
        Return list
    End Function

    ' ProcessorId is CPUID leaf 1's EDX (features) and EAX (signature) in hex, as WMI gives it
    Private Function Processor() As ManagementObject
        Dim fields As New Dictionary(Of String, String)
        For Each line As String In File.ReadAllLines("/proc/cpuinfo")
            Dim kv() As String = line.Split(New Char() {":"c}, 2)
            If kv.Length = 2 AndAlso Not fields.ContainsKey(kv(0).Trim()) Then fields(kv(0).Trim()) = kv(1).Trim()
        Next
        If Not fields.ContainsKey("cpu family") Then Return NewObject("DeviceID", "CPU0")
        Dim family As Integer = CInt(fields("cpu family")), model As Integer = CInt(fields("model"))
        Dim eax As UInteger = CUInt(CInt(fields("stepping")) Or ((model And 15) << 4) Or (Math.Min(family, 15) << 8) Or ((model >> 4) << 16) Or (Math.Max(family - 15, 0) << 20))
        Dim edx As UInteger = 0
        Dim flags() As String = Split(fields("flags"))
        For bit As Integer = 0 To 31
            If Array.IndexOf(flags, EdxFlags(bit)) >= 0 Then edx = edx Or (1UI << bit)
        Next
        Return NewObject("DeviceID", "CPU0", "ProcessorId", edx.ToString("X8") & eax.ToString("X8"))
    End Function
End Module
