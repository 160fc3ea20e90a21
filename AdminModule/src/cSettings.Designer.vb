Partial Class cSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtLogStatus As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdImgBrowse As System.Windows.Forms.Button
    Friend WithEvents txImgFldr As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cbxCCKey As System.Windows.Forms.ComboBox
    Friend WithEvents cbxPCKey As System.Windows.Forms.ComboBox
    Friend WithEvents cbxDLKey As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lbPort As System.Windows.Forms.Label
    Friend WithEvents cmdCharMap As System.Windows.Forms.Button
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents txMacFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txSentinel As System.Windows.Forms.TextBox
    Friend WithEvents txThreshold As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txFilter As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tkPort As System.Windows.Forms.TrackBar
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(cSettings))
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtLogStatus = New System.Windows.Forms.TextBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.cmdImgBrowse = New System.Windows.Forms.Button
        Me.txImgFldr = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cbxCCKey = New System.Windows.Forms.ComboBox
        Me.cbxPCKey = New System.Windows.Forms.ComboBox
        Me.cbxDLKey = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.lbPort = New System.Windows.Forms.Label
        Me.cmdCharMap = New System.Windows.Forms.Button
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.txMacFolder = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txSentinel = New System.Windows.Forms.TextBox
        Me.txThreshold = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txFilter = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tkPort = New System.Windows.Forms.TrackBar
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.tkPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(303, 412)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(60, 32)
        Me.cmdClose.TabIndex = 19
        Me.cmdClose.Text = "&Close"
        '
        'cmdSave
        '
        Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSave.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(375, 412)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(60, 32)
        Me.cmdSave.TabIndex = 18
        Me.cmdSave.Text = "&Save"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(436, 396)
        Me.TabControl1.TabIndex = 20
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(428, 370)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Setup"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtLogStatus)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.cmdImgBrowse)
        Me.GroupBox1.Controls.Add(Me.txImgFldr)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.cbxCCKey)
        Me.GroupBox1.Controls.Add(Me.cbxPCKey)
        Me.GroupBox1.Controls.Add(Me.cbxDLKey)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.lbPort)
        Me.GroupBox1.Controls.Add(Me.cmdCharMap)
        Me.GroupBox1.Controls.Add(Me.cmdBrowse)
        Me.GroupBox1.Controls.Add(Me.txMacFolder)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txSentinel)
        Me.GroupBox1.Controls.Add(Me.txThreshold)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txFilter)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.tkPort)
        Me.GroupBox1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 348)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'txtLogStatus
        '
        Me.txtLogStatus.BackColor = System.Drawing.Color.Yellow
        Me.txtLogStatus.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLogStatus.Location = New System.Drawing.Point(15, 229)
        Me.txtLogStatus.Name = "txtLogStatus"
        Me.txtLogStatus.Size = New System.Drawing.Size(24, 21)
        Me.txtLogStatus.TabIndex = 45
        Me.txtLogStatus.Text = ""
        Me.txtLogStatus.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(16, 252)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(376, 4)
        Me.GroupBox7.TabIndex = 44
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "GroupBox7"
        '
        'cmdImgBrowse
        '
        Me.cmdImgBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdImgBrowse.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdImgBrowse.Location = New System.Drawing.Point(364, 206)
        Me.cmdImgBrowse.Name = "cmdImgBrowse"
        Me.cmdImgBrowse.Size = New System.Drawing.Size(28, 23)
        Me.cmdImgBrowse.TabIndex = 43
        Me.cmdImgBrowse.Text = "..."
        '
        'txImgFldr
        '
        Me.txImgFldr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txImgFldr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txImgFldr.Location = New System.Drawing.Point(104, 208)
        Me.txImgFldr.Name = "txImgFldr"
        Me.txImgFldr.Size = New System.Drawing.Size(256, 21)
        Me.txImgFldr.TabIndex = 42
        Me.txImgFldr.Text = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(16, 212)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(80, 17)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "Image Folder"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(188, 276)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(75, 17)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "Players Club"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbxCCKey
        '
        Me.cbxCCKey.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxCCKey.ItemHeight = 13
        Me.cbxCCKey.Location = New System.Drawing.Point(272, 304)
        Me.cbxCCKey.Name = "cbxCCKey"
        Me.cbxCCKey.Size = New System.Drawing.Size(112, 21)
        Me.cbxCCKey.TabIndex = 39
        '
        'cbxPCKey
        '
        Me.cbxPCKey.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxPCKey.ItemHeight = 13
        Me.cbxPCKey.Location = New System.Drawing.Point(272, 268)
        Me.cbxPCKey.Name = "cbxPCKey"
        Me.cbxPCKey.Size = New System.Drawing.Size(112, 21)
        Me.cbxPCKey.TabIndex = 37
        '
        'cbxDLKey
        '
        Me.cbxDLKey.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbxDLKey.ItemHeight = 13
        Me.cbxDLKey.Location = New System.Drawing.Point(24, 300)
        Me.cbxDLKey.Name = "cbxDLKey"
        Me.cbxDLKey.Size = New System.Drawing.Size(112, 21)
        Me.cbxDLKey.TabIndex = 35
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(36, 276)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 17)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Drivers License"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(196, 308)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 17)
        Me.Label10.TabIndex = 40
        Me.Label10.Text = "Credit Card"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(16, 184)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(376, 4)
        Me.GroupBox5.TabIndex = 30
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "GroupBox5"
        '
        'lbPort
        '
        Me.lbPort.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPort.Location = New System.Drawing.Point(16, 52)
        Me.lbPort.Name = "lbPort"
        Me.lbPort.Size = New System.Drawing.Size(108, 17)
        Me.lbPort.TabIndex = 29
        Me.lbPort.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdCharMap
        '
        Me.cmdCharMap.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCharMap.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCharMap.Location = New System.Drawing.Point(284, 95)
        Me.cmdCharMap.Name = "cmdCharMap"
        Me.cmdCharMap.Size = New System.Drawing.Size(104, 23)
        Me.cmdCharMap.TabIndex = 28
        Me.cmdCharMap.Text = "Character Map"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdBrowse.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBrowse.Location = New System.Drawing.Point(364, 147)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(28, 23)
        Me.cmdBrowse.TabIndex = 27
        Me.cmdBrowse.Text = "..."
        '
        'txMacFolder
        '
        Me.txMacFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txMacFolder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txMacFolder.Location = New System.Drawing.Point(104, 148)
        Me.txMacFolder.Name = "txMacFolder"
        Me.txMacFolder.Size = New System.Drawing.Size(256, 21)
        Me.txMacFolder.TabIndex = 26
        Me.txMacFolder.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 17)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Macro Folder"
        '
        'txSentinel
        '
        Me.txSentinel.BackColor = System.Drawing.Color.Yellow
        Me.txSentinel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txSentinel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txSentinel.Location = New System.Drawing.Point(48, 229)
        Me.txSentinel.Name = "txSentinel"
        Me.txSentinel.Size = New System.Drawing.Size(36, 21)
        Me.txSentinel.TabIndex = 22
        Me.txSentinel.Text = ""
        Me.txSentinel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txSentinel.Visible = False
        '
        'txThreshold
        '
        Me.txThreshold.BackColor = System.Drawing.Color.Yellow
        Me.txThreshold.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txThreshold.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txThreshold.Location = New System.Drawing.Point(89, 230)
        Me.txThreshold.Name = "txThreshold"
        Me.txThreshold.Size = New System.Drawing.Size(36, 21)
        Me.txThreshold.TabIndex = 19
        Me.txThreshold.Text = ""
        Me.txThreshold.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txThreshold.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 17)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Data Filter"
        '
        'txFilter
        '
        Me.txFilter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txFilter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txFilter.Location = New System.Drawing.Point(104, 96)
        Me.txFilter.Name = "txFilter"
        Me.txFilter.Size = New System.Drawing.Size(176, 21)
        Me.txFilter.TabIndex = 17
        Me.txFilter.Text = ""
        Me.txFilter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox2
        '
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(16, 132)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(376, 4)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'GroupBox4
        '
        Me.GroupBox4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(16, 80)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(376, 4)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "GroupBox4"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(108, 17)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "E-SEEK Serial Port"
        '
        'tkPort
        '
        Me.tkPort.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tkPort.Location = New System.Drawing.Point(140, 24)
        Me.tkPort.Maximum = 16
        Me.tkPort.Minimum = 1
        Me.tkPort.Name = "tkPort"
        Me.tkPort.Size = New System.Drawing.Size(248, 50)
        Me.tkPort.TabIndex = 13
        Me.tkPort.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.tkPort.Value = 1
        '
        'cSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(454, 456)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "cSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " General Settings"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.tkPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
