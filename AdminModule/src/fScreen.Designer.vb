Partial Class fScreen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tmrScreen As System.Windows.Forms.Timer

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(fScreen))
        Me.tmrScreen = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdChoose = New System.Windows.Forms.Button
        Me.lbDelay = New System.Windows.Forms.Label
        Me.UD2 = New System.Windows.Forms.HScrollBar
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdArea = New System.Windows.Forms.Button
        Me.rdGraphic = New System.Windows.Forms.RadioButton
        Me.rdTitlebar = New System.Windows.Forms.RadioButton
        Me.lbMatch = New System.Windows.Forms.Label
        Me.UD1 = New System.Windows.Forms.HScrollBar
        Me.chkClass = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbClassName = New System.Windows.Forms.Label
        Me.lbWindowName = New System.Windows.Forms.Label
        Me.cmdFind = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrScreen
        '
        Me.tmrScreen.Interval = 5000
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.cmdArea)
        Me.GroupBox1.Controls.Add(Me.rdGraphic)
        Me.GroupBox1.Controls.Add(Me.rdTitlebar)
        Me.GroupBox1.Controls.Add(Me.lbMatch)
        Me.GroupBox1.Controls.Add(Me.UD1)
        Me.GroupBox1.Controls.Add(Me.chkClass)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lbClassName)
        Me.GroupBox1.Controls.Add(Me.lbWindowName)
        Me.GroupBox1.Controls.Add(Me.cmdFind)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(8, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(388, 244)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Location = New System.Drawing.Point(4, 172)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(380, 4)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "GroupBox4"
        '
        'GroupBox5
        '
        Me.GroupBox5.Location = New System.Drawing.Point(0, 26)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(380, 4)
        Me.GroupBox5.TabIndex = 16
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "GroupBox3"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Silver
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cmdChoose)
        Me.Panel1.Controls.Add(Me.lbDelay)
        Me.Panel1.Controls.Add(Me.UD2)
        Me.Panel1.Location = New System.Drawing.Point(37, 193)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(312, 32)
        Me.Panel1.TabIndex = 16
        '
        'cmdChoose
        '
        Me.cmdChoose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdChoose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChoose.Location = New System.Drawing.Point(191, 6)
        Me.cmdChoose.Name = "cmdChoose"
        Me.cmdChoose.Size = New System.Drawing.Size(105, 20)
        Me.cmdChoose.TabIndex = 12
        Me.cmdChoose.Text = "Choose Window"
        '
        'lbDelay
        '
        Me.lbDelay.AutoSize = True
        Me.lbDelay.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbDelay.Location = New System.Drawing.Point(22, 9)
        Me.lbDelay.Name = "lbDelay"
        Me.lbDelay.Size = New System.Drawing.Size(89, 17)
        Me.lbDelay.TabIndex = 14
        Me.lbDelay.Text = "Wait 5 second(s)"
        '
        'UD2
        '
        Me.UD2.LargeChange = 1
        Me.UD2.Location = New System.Drawing.Point(118, 5)
        Me.UD2.Maximum = 25
        Me.UD2.Name = "UD2"
        Me.UD2.Size = New System.Drawing.Size(32, 20)
        Me.UD2.TabIndex = 13
        Me.UD2.Value = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 122)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(380, 4)
        Me.GroupBox2.TabIndex = 15
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "GroupBox2"
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(0, 26)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(380, 4)
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "GroupBox3"
        '
        'cmdArea
        '
        Me.cmdArea.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdArea.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdArea.Location = New System.Drawing.Point(166, 139)
        Me.cmdArea.Name = "cmdArea"
        Me.cmdArea.Size = New System.Drawing.Size(92, 24)
        Me.cmdArea.TabIndex = 14
        Me.cmdArea.Text = "Choose Area ..."
        '
        'rdGraphic
        '
        Me.rdGraphic.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdGraphic.Location = New System.Drawing.Point(16, 140)
        Me.rdGraphic.Name = "rdGraphic"
        Me.rdGraphic.Size = New System.Drawing.Size(136, 20)
        Me.rdGraphic.TabIndex = 13
        Me.rdGraphic.Text = "Match Graphic Area"
        '
        'rdTitlebar
        '
        Me.rdTitlebar.Checked = True
        Me.rdTitlebar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdTitlebar.Location = New System.Drawing.Point(16, 24)
        Me.rdTitlebar.Name = "rdTitlebar"
        Me.rdTitlebar.Size = New System.Drawing.Size(140, 20)
        Me.rdTitlebar.TabIndex = 12
        Me.rdTitlebar.TabStop = True
        Me.rdTitlebar.Text = "Match Titlebar Text"
        '
        'lbMatch
        '
        Me.lbMatch.AutoSize = True
        Me.lbMatch.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbMatch.Location = New System.Drawing.Point(36, 96)
        Me.lbMatch.Name = "lbMatch"
        Me.lbMatch.Size = New System.Drawing.Size(104, 17)
        Me.lbMatch.TabIndex = 8
        Me.lbMatch.Text = "Match all characters"
        '
        'UD1
        '
        Me.UD1.LargeChange = 1
        Me.UD1.Location = New System.Drawing.Point(144, 92)
        Me.UD1.Maximum = 1000
        Me.UD1.Name = "UD1"
        Me.UD1.Size = New System.Drawing.Size(32, 20)
        Me.UD1.TabIndex = 7
        '
        'chkClass
        '
        Me.chkClass.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkClass.Location = New System.Drawing.Point(212, 92)
        Me.chkClass.Name = "chkClass"
        Me.chkClass.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkClass.Size = New System.Drawing.Size(128, 20)
        Me.chkClass.TabIndex = 6
        Me.chkClass.Text = "Match window class"
        Me.chkClass.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(244, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Window Class"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(68, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Window Name"
        '
        'lbClassName
        '
        Me.lbClassName.BackColor = System.Drawing.Color.White
        Me.lbClassName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbClassName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbClassName.Location = New System.Drawing.Point(208, 72)
        Me.lbClassName.Name = "lbClassName"
        Me.lbClassName.Size = New System.Drawing.Size(140, 16)
        Me.lbClassName.TabIndex = 3
        Me.lbClassName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbWindowName
        '
        Me.lbWindowName.BackColor = System.Drawing.Color.White
        Me.lbWindowName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbWindowName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbWindowName.Location = New System.Drawing.Point(36, 72)
        Me.lbWindowName.Name = "lbWindowName"
        Me.lbWindowName.Size = New System.Drawing.Size(140, 16)
        Me.lbWindowName.TabIndex = 2
        Me.lbWindowName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdFind
        '
        Me.cmdFind.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdFind.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFind.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.cmdFind.Location = New System.Drawing.Point(291, 16)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(92, 24)
        Me.cmdFind.TabIndex = 9
        Me.cmdFind.Text = "Test Find ..."
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(0, 0, 192)
        Me.Button1.Location = New System.Drawing.Point(163, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(120, 24)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Clear Window Name"
        '
        'cmdOk
        '
        Me.cmdOk.Enabled = False
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdOk.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOk.Location = New System.Drawing.Point(320, 256)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 20)
        Me.cmdOk.TabIndex = 10
        Me.cmdOk.Text = "&Ok"
        '
        'cmdCancel
        '
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.Location = New System.Drawing.Point(236, 256)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 20)
        Me.cmdCancel.TabIndex = 11
        Me.cmdCancel.Text = "&Cancel"
        '
        'fScreen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(406, 284)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "cScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Window Selector"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbWindowName As System.Windows.Forms.Label
    Friend WithEvents lbClassName As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkClass As System.Windows.Forms.CheckBox
    Friend WithEvents UD1 As System.Windows.Forms.HScrollBar
    Friend WithEvents lbMatch As System.Windows.Forms.Label
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdArea As System.Windows.Forms.Button
    Friend WithEvents rdTitlebar As System.Windows.Forms.RadioButton
    Friend WithEvents rdGraphic As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdChoose As System.Windows.Forms.Button
    Friend WithEvents lbDelay As System.Windows.Forms.Label
    Friend WithEvents UD2 As System.Windows.Forms.HScrollBar
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
