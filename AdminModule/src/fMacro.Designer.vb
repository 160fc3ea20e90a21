<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMacro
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMacro))
        Me.tvOut = New System.Windows.Forms.TreeView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mnuRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuModify = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveDlg = New System.Windows.Forms.SaveFileDialog()
        Me.pbAlias = New System.Windows.Forms.PictureBox()
        Me.mnuElements = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.IG1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.pbAlias, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuElements.SuspendLayout()
        Me.SuspendLayout()
        '
        'tvOut
        '
        Me.tvOut.AllowDrop = True
        Me.tvOut.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tvOut.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tvOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.tvOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvOut.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvOut.Indent = 19
        Me.tvOut.ItemHeight = 18
        Me.tvOut.Location = New System.Drawing.Point(0, 29)
        Me.tvOut.Margin = New System.Windows.Forms.Padding(20, 3, 3, 3)
        Me.tvOut.Name = "tvOut"
        Me.tvOut.Size = New System.Drawing.Size(448, 383)
        Me.tvOut.TabIndex = 35
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Plum
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(448, 29)
        Me.Panel1.TabIndex = 37
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Purple
        Me.Label1.Location = New System.Drawing.Point(66, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 14)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Macro Keystrokes"
        '
        'mnuRemove
        '
        Me.mnuRemove.Name = "mnuRemove"
        Me.mnuRemove.Size = New System.Drawing.Size(163, 22)
        Me.mnuRemove.Text = "Remove Element"
        '
        'mnuModify
        '
        Me.mnuModify.Enabled = False
        Me.mnuModify.Name = "mnuModify"
        Me.mnuModify.Size = New System.Drawing.Size(163, 22)
        Me.mnuModify.Text = "Modify Element"
        '
        'SaveDlg
        '
        Me.SaveDlg.FileName = "doc1"
        '
        'pbAlias
        '
        Me.pbAlias.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pbAlias.Location = New System.Drawing.Point(195, 36)
        Me.pbAlias.Name = "pbAlias"
        Me.pbAlias.Size = New System.Drawing.Size(16, 16)
        Me.pbAlias.TabIndex = 36
        Me.pbAlias.TabStop = False
        '
        'mnuElements
        '
        Me.mnuElements.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuModify, Me.mnuRemove})
        Me.mnuElements.Name = "mnuElements"
        Me.mnuElements.Size = New System.Drawing.Size(164, 48)
        '
        'IG1
        '
        Me.IG1.ColorDepth = System.Windows.Forms.ColorDepth.Depth16Bit
        Me.IG1.ImageSize = New System.Drawing.Size(16, 16)
        Me.IG1.TransparentColor = System.Drawing.Color.Transparent
        Me.IG1.Images.AddStrip(CType(resources.GetObject("IG1.Strip"), System.Drawing.Image))
        '
        'fMacro
        '
        Me.AllowDrop = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(448, 412)
        Me.Controls.Add(Me.tvOut)
        Me.Controls.Add(Me.pbAlias)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fMacro"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pbAlias, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuElements.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tvOut As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mnuRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuModify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveDlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents pbAlias As System.Windows.Forms.PictureBox
    Friend WithEvents mnuElements As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents IG1 As System.Windows.Forms.ImageList
End Class
