<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMaxLen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMaxLen))
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.scNum = New System.Windows.Forms.HScrollBar()
        Me.txMax = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(113, 11)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(52, 20)
        Me.cmdClose.TabIndex = 18
        Me.cmdClose.Text = "&Close"
        '
        'scNum
        '
        Me.scNum.Location = New System.Drawing.Point(69, 11)
        Me.scNum.Maximum = 255
        Me.scNum.Name = "scNum"
        Me.scNum.Size = New System.Drawing.Size(32, 20)
        Me.scNum.TabIndex = 17
        '
        'txMax
        '
        Me.txMax.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txMax.Location = New System.Drawing.Point(9, 10)
        Me.txMax.Name = "txMax"
        Me.txMax.Size = New System.Drawing.Size(48, 23)
        Me.txMax.TabIndex = 16
        Me.txMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'fMaxLen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(175, 43)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.scNum)
        Me.Controls.Add(Me.txMax)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fMaxLen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Maximum Length"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents scNum As System.Windows.Forms.HScrollBar
    Friend WithEvents txMax As System.Windows.Forms.TextBox
End Class
