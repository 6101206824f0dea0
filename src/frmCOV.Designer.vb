<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCOV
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCOV))
        Me.picCOV = New System.Windows.Forms.PictureBox()
        Me.stsCOV = New System.Windows.Forms.StatusStrip()
        Me.stat1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stat2 = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.picCOV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCOV.SuspendLayout()
        Me.SuspendLayout()
        '
        'picCOV
        '
        Me.picCOV.Location = New System.Drawing.Point(0, 0)
        Me.picCOV.Name = "picCOV"
        Me.picCOV.Size = New System.Drawing.Size(192, 178)
        Me.picCOV.TabIndex = 13
        Me.picCOV.TabStop = False
        '
        'stsCOV
        '
        Me.stsCOV.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stat1, Me.stat2})
        Me.stsCOV.Location = New System.Drawing.Point(0, 240)
        Me.stsCOV.Name = "stsCOV"
        Me.stsCOV.Size = New System.Drawing.Size(284, 22)
        Me.stsCOV.TabIndex = 14
        '
        'stat1
        '
        Me.stat1.Name = "stat1"
        Me.stat1.Size = New System.Drawing.Size(0, 17)
        '
        'stat2
        '
        Me.stat2.Name = "stat2"
        Me.stat2.Size = New System.Drawing.Size(0, 17)
        '
        'frmCOV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(284, 262)
        Me.Controls.Add(Me.stsCOV)
        Me.Controls.Add(Me.picCOV)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCOV"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.picCOV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsCOV.ResumeLayout(False)
        Me.stsCOV.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picCOV As System.Windows.Forms.PictureBox
    Friend WithEvents stsCOV As System.Windows.Forms.StatusStrip
    Friend WithEvents stat1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stat2 As System.Windows.Forms.ToolStripStatusLabel
End Class
