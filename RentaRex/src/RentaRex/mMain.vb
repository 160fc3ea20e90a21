Option Strict Off
Option Explicit On 

Namespace RentaRex
''' <summary>
''' Shared spooler state: LoadSettings must run before SaveSettings, because SaveSettings reads
''' every value from dlSettings and writes them all back to Configuration.xml beside the program.
''' </summary>
Module mMain
    Public dlSettings As cAppSettings
    ''' <summary>
    ''' fMain_Load sets this from the verifier's LicMode after a passing license check, and it stays
    ''' "" until then.
    ''' </summary>
    Public gLicMode As String = ""

    '******************* APPLICATION SETUP *******************
    Public Sub LoadSettings()
        ' A new cReader-free settings object is built on each load, and nothing here catches
        ' errors, so a missing file, table, row or column, or a null value, throws out of
        ' LoadSettings.
        dlSettings = New cAppSettings

        Dim dts As New DataSet("Global")
        dts.ReadXml(System.Windows.Forms.Application.StartupPath & "\Configuration.xml")

        ' Only the first row is read, and SaveSettings always writes exactly one. The serial port
        ' is set last because setting fMain.cboComm.Text fires cboComm_TextChanged, which calls
        ' SaveSettings and so needs every other field already loaded.
        With dts.Tables("Settings").Rows(0)
            'Load Settings from the XML File.
            dlSettings.ImageFolder = CStr(.Item("ImageFolder"))
            dlSettings.MacroFolder = CStr(.Item("MacroFolder"))
            dlSettings.DL_HotKey = CStr(.Item("DL_HotKey"))
            dlSettings.CC_HotKey = CStr(.Item("CC_HotKey"))
            dlSettings.PC_HotKey = CStr(.Item("PC_HotKey"))
            dlSettings.PC_Sentinel = CStr(.Item("PC_Sentinel"))
            ' The file holds this value as text, so CInt converts it back; for example "5" becomes
            ' 5.
            dlSettings.PC_Threshold = CInt(.Item("PC_Threshold"))
            dlSettings.DataFilter = CStr(.Item("DataFilter"))
            dlSettings.ESEEK_Port = CStr(.Item("SerialPort"))
            dlSettings.LogScans = CStr(.Item("LogScans"))
            ' LogScans holds the text "True" or "False", as menuLog_Click stores it, and CBool
            ' reads either one. Any other text throws.
            If CBool(dlSettings.LogScans) Then
                fMain.menuLog.Checked = True
            Else
                fMain.menuLog.Checked = False
            End If
            'Set the Serial Port
            fMain.cboComm.Text = dlSettings.ESEEK_Port
        End With

        'Cleanup
        dts.Dispose()
        dts = Nothing
    End Sub
    ''' <summary>
    ''' Builds a new table with one row and all ten columns typed as String, then replaces
    ''' Configuration.xml with it. Every setting is written each time, not just the one that
    ''' changed.
    ''' </summary>
    Public Sub SaveSettings()
        'Create a Dataset to write to our XML File.
        Dim dts As New DataSet("Global")
        dts.Tables.Add("Settings")
        dts.Tables("Settings").Columns.Add("SerialPort", Type.GetType("System.String"))
        dts.Tables("Settings").Columns.Add("MacroFolder", Type.GetType("System.String"))
        dts.Tables("Settings").Columns.Add("ImageFolder", Type.GetType("System.String"))
        dts.Tables("Settings").Columns.Add("DL_HotKey", Type.GetType("System.String"))
        dts.Tables("Settings").Columns.Add("CC_HotKey", Type.GetType("System.String"))
        dts.Tables("Settings").Columns.Add("PC_HotKey", Type.GetType("System.String"))
        dts.Tables("Settings").Columns.Add("PC_Sentinel", Type.GetType("System.String"))
        dts.Tables("Settings").Columns.Add("PC_Threshold", Type.GetType("System.String"))
        dts.Tables("Settings").Columns.Add("DataFilter", Type.GetType("System.String"))
        dts.Tables("Settings").Columns.Add("LogScans", Type.GetType("System.String"))

        'Create a blank Row to be entered into the columns...
        Dim dR As DataRow = dts.Tables("Settings").NewRow()
        'Populate the row with the current settings.
        dR("MacroFolder") = dlSettings.MacroFolder
        dR("ImageFolder") = dlSettings.ImageFolder
        dR("DL_HotKey") = dlSettings.DL_HotKey
        dR("CC_HotKey") = dlSettings.CC_HotKey
        dR("PC_HotKey") = dlSettings.PC_HotKey
        dR("PC_Sentinel") = dlSettings.PC_Sentinel
        ' The Integer goes into a String column as its text, so 5 is stored as "5".
        dR("PC_Threshold") = dlSettings.PC_Threshold
        dR("DataFilter") = dlSettings.DataFilter
        dR("SerialPort") = dlSettings.ESEEK_Port
        dR("LogScans") = dlSettings.LogScans

        'Add the row to the Datatable in the Dataset.
        dts.Tables("Settings").Rows.Add(dR)
        'Write the XML File.
        Dim fs As System.IO.TextWriter
        If System.IO.File.Exists(System.Windows.Forms.Application.StartupPath & "\Configuration.xml") Then
            System.IO.File.Delete(System.Windows.Forms.Application.StartupPath & "\Configuration.xml")
        End If
        fs = New System.IO.StreamWriter(System.Windows.Forms.Application.StartupPath & "\Configuration.xml")
        ' GetXml writes the data without a schema. On reload, ReadXml therefore gives string
        ' columns, which is why LoadSettings converts each value.
        fs.Write(dts.GetXml())
        dts.Dispose()
        fs.Flush()
        fs.Close()
        'Cleanup
        fs = Nothing : dts = Nothing : dR = Nothing
    End Sub
    Public Function IsUserAdmin() As Boolean
        Dim identity As System.Security.Principal.WindowsIdentity
        Dim principal As System.Security.Principal.WindowsPrincipal
        Dim strName As String
        Dim strDomain As String
        Dim strMachine As String

        identity = System.Security.Principal.WindowsIdentity.GetCurrent()
        principal = New System.Security.Principal.WindowsPrincipal(identity)
        strName = principal.Identity.Name

        strDomain = System.Environment.UserDomainName
        strMachine = System.Environment.MachineName

        ' The user domain name matches the machine name when the logged-on account is local. The
        ' role is then checked with the BUILTIN prefix; otherwise the plain group name is used.
        If strDomain = strMachine Then
            ' Local user, not a domain user.
            Return (principal.IsInRole("BUILTIN\Administrators"))
        Else
            Return (principal.IsInRole("Administrators"))
        End If

    End Function

    'Function to prevent another instance from being opened.
    Public Sub CheckForExistingInstance()
        ' Check if there is already an instance 
        If System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName).Length > 1 Then
            ' GetProcessesByName also counts this process, so a count above one means another
            ' process with the same name is already running.
            System.Windows.Forms.MessageBox.Show("Another Instance of this process is already running.", "Multiple Instances Forbidden", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            ' Exit the instance 
            System.Windows.Forms.Application.Exit()
        End If

    End Sub
End Module
End Namespace
