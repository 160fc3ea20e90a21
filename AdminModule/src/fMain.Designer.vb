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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMain))
        Me.pnlFill = New System.Windows.Forms.Panel()
        Me.tvFields = New System.Windows.Forms.TreeView()
        Me.IG1 = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuTFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewDL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewPC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNewCC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLoad = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSettings = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCloseMacro = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTWindow = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAlias = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuActivation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUpdate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.pnlFill.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFill
        '
        Me.pnlFill.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlFill.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlFill.Controls.Add(Me.tvFields)
        Me.pnlFill.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlFill.Location = New System.Drawing.Point(0, 24)
        Me.pnlFill.Name = "pnlFill"
        Me.pnlFill.Size = New System.Drawing.Size(243, 567)
        Me.pnlFill.TabIndex = 21
        '
        'tvFields
        '
        Me.tvFields.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tvFields.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tvFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.tvFields.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvFields.ImageIndex = 0
        Me.tvFields.ImageList = Me.IG1
        Me.tvFields.ItemHeight = 18
        Me.tvFields.Location = New System.Drawing.Point(11, 10)
        Me.tvFields.Name = "tvFields"
        Me.tvFields.SelectedImageIndex = 0
        Me.tvFields.Size = New System.Drawing.Size(217, 543)
        Me.tvFields.TabIndex = 20
        '
        'IG1
        '
        Me.IG1.Images.AddStrip(CType(resources.GetObject("IG1.Strip"), System.Drawing.Image))
        Me.IG1.TransparentColor = System.Drawing.Color.Transparent
        Me.IG1.Images.SetKeyName(0, "")
        Me.IG1.Images.SetKeyName(1, "")
        Me.IG1.Images.SetKeyName(2, "")
        Me.IG1.Images.SetKeyName(3, "")
        Me.IG1.Images.SetKeyName(4, "")
        Me.IG1.Images.SetKeyName(5, "")
        Me.IG1.Images.SetKeyName(6, "")
        Me.IG1.Images.SetKeyName(7, "")
        Me.IG1.Images.SetKeyName(8, "")
        Me.IG1.Images.SetKeyName(9, "")
        Me.IG1.Images.SetKeyName(10, "")
        Me.IG1.Images.SetKeyName(11, "")
        Me.IG1.Images.SetKeyName(12, "")
        Me.IG1.Images.SetKeyName(13, "")
        Me.IG1.Images.SetKeyName(14, "DL_kb.ico")
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTFile, Me.mnuTWindow, Me.mnuTHelp})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(792, 24)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "MenuMain"
        '
        'mnuTFile
        '
        Me.mnuTFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.mnuTFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuLoad, Me.MenuItem3, Me.mnuSave, Me.mnuSaveAs, Me.MenuItem7, Me.mnuSettings, Me.MenuItem5, Me.mnuCloseMacro, Me.mnuExit})
        Me.mnuTFile.Name = "mnuTFile"
        Me.mnuTFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuTFile.Text = "&File"
        '
        'mnuNew
        '
        Me.mnuNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNewDL, Me.mnuNewPC, Me.mnuNewCC})
        Me.mnuNew.Name = "mnuNew"
        Me.mnuNew.Size = New System.Drawing.Size(160, 22)
        Me.mnuNew.Text = "New ..."
        '
        'mnuNewDL
        '
        Me.mnuNewDL.Name = "mnuNewDL"
        Me.mnuNewDL.Size = New System.Drawing.Size(192, 22)
        Me.mnuNewDL.Text = "Driver's License Macro"
        '
        'mnuNewPC
        '
        Me.mnuNewPC.Name = "mnuNewPC"
        Me.mnuNewPC.Size = New System.Drawing.Size(192, 22)
        Me.mnuNewPC.Text = "Players Club Macro"
        '
        'mnuNewCC
        '
        Me.mnuNewCC.Name = "mnuNewCC"
        Me.mnuNewCC.Size = New System.Drawing.Size(192, 22)
        Me.mnuNewCC.Text = "Credit Card Macro"
        '
        'mnuLoad
        '
        Me.mnuLoad.Name = "mnuLoad"
        Me.mnuLoad.Size = New System.Drawing.Size(160, 22)
        Me.mnuLoad.Text = "&Load Macro..."
        '
        'MenuItem3
        '
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(157, 6)
        '
        'mnuSave
        '
        Me.mnuSave.Name = "mnuSave"
        Me.mnuSave.Size = New System.Drawing.Size(160, 22)
        Me.mnuSave.Text = "&Save Macro"
        '
        'mnuSaveAs
        '
        Me.mnuSaveAs.Name = "mnuSaveAs"
        Me.mnuSaveAs.Size = New System.Drawing.Size(160, 22)
        Me.mnuSaveAs.Text = "Save Macro &As..."
        '
        'MenuItem7
        '
        Me.MenuItem7.Name = "MenuItem7"
        Me.MenuItem7.Size = New System.Drawing.Size(157, 6)
        '
        'mnuSettings
        '
        Me.mnuSettings.Name = "mnuSettings"
        Me.mnuSettings.Size = New System.Drawing.Size(160, 22)
        Me.mnuSettings.Text = "S&ettings"
        '
        'MenuItem5
        '
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(157, 6)
        '
        'mnuCloseMacro
        '
        Me.mnuCloseMacro.Name = "mnuCloseMacro"
        Me.mnuCloseMacro.Size = New System.Drawing.Size(160, 22)
        Me.mnuCloseMacro.Text = "&Close Macro"
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(160, 22)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuTWindow
        '
        Me.mnuTWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAlias})
        Me.mnuTWindow.Name = "mnuTWindow"
        Me.mnuTWindow.Size = New System.Drawing.Size(63, 20)
        Me.mnuTWindow.Text = "&Window"
        '
        'mnuAlias
        '
        Me.mnuAlias.Name = "mnuAlias"
        Me.mnuAlias.Size = New System.Drawing.Size(172, 22)
        Me.mnuAlias.Text = "Alias to Window ..."
        '
        'mnuTHelp
        '
        Me.mnuTHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.MenuItem6, Me.mnuActivation, Me.mnuUpdate, Me.mnuAbout})
        Me.mnuTHelp.Name = "mnuTHelp"
        Me.mnuTHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuTHelp.Text = "&Help"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(173, 22)
        Me.mnuHelp.Text = "Help Topics..."
        '
        'MenuItem6
        '
        Me.MenuItem6.Name = "MenuItem6"
        Me.MenuItem6.Size = New System.Drawing.Size(170, 6)
        '
        'mnuActivation
        '
        Me.mnuActivation.Name = "mnuActivation"
        Me.mnuActivation.Size = New System.Drawing.Size(173, 22)
        Me.mnuActivation.Text = "Activation Wizard"
        '
        'mnuUpdate
        '
        Me.mnuUpdate.Enabled = False
        Me.mnuUpdate.Name = "mnuUpdate"
        Me.mnuUpdate.Size = New System.Drawing.Size(173, 22)
        Me.mnuUpdate.Text = "Check For Updates"
        '
        'mnuAbout
        '
        Me.mnuAbout.Name = "mnuAbout"
        Me.mnuAbout.Size = New System.Drawing.Size(173, 22)
        Me.mnuAbout.Text = "&About"
        '
        'TabControl1
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.ImageList = Me.IG1
        Me.TabControl1.Location = New System.Drawing.Point(243, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(549, 22)
        Me.TabControl1.TabIndex = 23
        '
        'fMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 591)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.pnlFill)
        Me.Controls.Add(Me.mnuMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "fMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DL Data - Macro Designer"
        Me.pnlFill.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlFill As System.Windows.Forms.Panel
    Friend WithEvents tvFields As System.Windows.Forms.TreeView
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuTFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewDL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewPC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNewCC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCloseMacro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAlias As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuActivation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IG1 As System.Windows.Forms.ImageList
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
End Class
