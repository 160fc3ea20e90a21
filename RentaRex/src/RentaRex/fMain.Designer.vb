Namespace RentaRex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMain))
        Me.niIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmsMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuDesigner = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.menuComm = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsComm = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menuRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.cboComm = New System.Windows.Forms.ToolStripComboBox
        Me.menuPing = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.menuFTP = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.menuLog = New System.Windows.Forms.ToolStripMenuItem
        Me.menuProgram = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.menuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.ilIcon = New System.Windows.Forms.ImageList(Me.components)
        Me.spESeek = New System.IO.Ports.SerialPort(Me.components)
        Me.txtRaw = New System.Windows.Forms.TextBox
        Me.cmsMenu.SuspendLayout()
        Me.cmsComm.SuspendLayout()
        Me.SuspendLayout()
        '
        'niIcon
        '
        Me.niIcon.ContextMenuStrip = Me.cmsMenu
        Me.niIcon.Icon = CType(resources.GetObject("niIcon.Icon"), System.Drawing.Icon)
        Me.niIcon.Text = "DL Data v4.5   (Right-Click for options)"
        Me.niIcon.Visible = True
        '
        'cmsMenu
        '
        Me.cmsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuDesigner, Me.ToolStripSeparator1, Me.menuComm, Me.ToolStripSeparator2, Me.menuFTP, Me.ToolStripSeparator3, Me.menuLog, Me.menuProgram, Me.ToolStripSeparator4, Me.menuExit})
        Me.cmsMenu.Name = "cmsMenu"
        Me.cmsMenu.ShowCheckMargin = True
        Me.cmsMenu.ShowImageMargin = False
        Me.cmsMenu.Size = New System.Drawing.Size(226, 160)
        '
        'menuDesigner
        '
        Me.menuDesigner.Name = "menuDesigner"
        Me.menuDesigner.Size = New System.Drawing.Size(225, 22)
        Me.menuDesigner.Text = "DL Data® Macro Designer ..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(222, 6)
        '
        'menuComm
        '
        Me.menuComm.DropDown = Me.cmsComm
        Me.menuComm.Name = "menuComm"
        Me.menuComm.Size = New System.Drawing.Size(225, 22)
        Me.menuComm.Text = "Select Comm Port..."
        '
        'cmsComm
        '
        Me.cmsComm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuRefresh, Me.ToolStripSeparator5, Me.cboComm, Me.menuPing})
        Me.cmsComm.Name = "cmsMenu"
        Me.cmsComm.OwnerItem = Me.menuComm
        Me.cmsComm.ShowImageMargin = False
        Me.cmsComm.Size = New System.Drawing.Size(157, 79)
        '
        'menuRefresh
        '
        Me.menuRefresh.Name = "menuRefresh"
        Me.menuRefresh.Size = New System.Drawing.Size(156, 22)
        Me.menuRefresh.Text = "Refresh Comm List"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(153, 6)
        '
        'cboComm
        '
        Me.cboComm.Name = "cboComm"
        Me.cboComm.Size = New System.Drawing.Size(121, 21)
        '
        'menuPing
        '
        Me.menuPing.Name = "menuPing"
        Me.menuPing.Size = New System.Drawing.Size(156, 22)
        Me.menuPing.Text = "Ping"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(222, 6)
        '
        'menuFTP
        '
        Me.menuFTP.Name = "menuFTP"
        Me.menuFTP.Size = New System.Drawing.Size(225, 22)
        Me.menuFTP.Text = "Send Swipe Log (FTP)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(222, 6)
        '
        'menuLog
        '
        Me.menuLog.Name = "menuLog"
        Me.menuLog.Size = New System.Drawing.Size(225, 22)
        Me.menuLog.Text = "Log Card Swipes"
        '
        'menuProgram
        '
        Me.menuProgram.Name = "menuProgram"
        Me.menuProgram.Size = New System.Drawing.Size(225, 22)
        Me.menuProgram.Text = "Program E-SEEK Reader..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(222, 6)
        '
        'menuExit
        '
        Me.menuExit.Name = "menuExit"
        Me.menuExit.Size = New System.Drawing.Size(225, 22)
        Me.menuExit.Text = "Exit"
        '
        'ilIcon
        '
        Me.ilIcon.Images.AddStrip(CType(resources.GetObject("ilIcon.Strip"), System.Drawing.Image))
        Me.ilIcon.TransparentColor = System.Drawing.Color.Transparent
        Me.ilIcon.Images.SetKeyName(0, "DL_bb16.ico")
        Me.ilIcon.Images.SetKeyName(1, "dl_g16.ico")
        '
        'spESeek
        '
        '
        'txtRaw
        '
        Me.txtRaw.Location = New System.Drawing.Point(0, 0)
        Me.txtRaw.Multiline = True
        Me.txtRaw.Name = "txtRaw"
        Me.txtRaw.Size = New System.Drawing.Size(182, 44)
        Me.txtRaw.TabIndex = 2
        '
        'fMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(182, 44)
        Me.Controls.Add(Me.txtRaw)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fMain"
        Me.ShowInTaskbar = False
        Me.Text = "DL Data v4.5"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        Me.cmsMenu.ResumeLayout(False)
        Me.cmsComm.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents niIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents ilIcon As System.Windows.Forms.ImageList
    Friend WithEvents cmsMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuDesigner As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuFTP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuProgram As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuComm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsComm As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboComm As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents spESeek As System.IO.Ports.SerialPort
    Friend WithEvents txtRaw As System.Windows.Forms.TextBox
    Friend WithEvents menuPing As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
