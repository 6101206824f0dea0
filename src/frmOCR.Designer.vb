<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOCR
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOCR))
        Me.btnCANCEL = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnOpenFile = New System.Windows.Forms.Button()
        Me.btnCLIPB = New System.Windows.Forms.Button()
        Me.statOCR = New System.Windows.Forms.StatusStrip()
        Me.stat_lbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.prgOCR = New System.Windows.Forms.ToolStripProgressBar()
        Me.spltC = New System.Windows.Forms.SplitContainer()
        Me.picOCR = New System.Windows.Forms.PictureBox()
        Me.txtOCR = New System.Windows.Forms.TextBox()
        Me.tst = New System.Windows.Forms.ToolStrip()
        Me.tst_OCR = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tst_ZIN = New System.Windows.Forms.ToolStripButton()
        Me.tst_ZOUT = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tst_FIT = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tst_SEL = New System.Windows.Forms.ToolStripButton()
        Me.statOCR.SuspendLayout()
        CType(Me.spltC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spltC.Panel1.SuspendLayout()
        Me.spltC.Panel2.SuspendLayout()
        Me.spltC.SuspendLayout()
        CType(Me.picOCR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tst.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCANCEL
        '
        Me.btnCANCEL.Location = New System.Drawing.Point(354, 438)
        Me.btnCANCEL.Name = "btnCANCEL"
        Me.btnCANCEL.Size = New System.Drawing.Size(123, 29)
        Me.btnCANCEL.TabIndex = 4
        Me.btnCANCEL.Text = "Cancel"
        Me.btnCANCEL.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(483, 438)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(123, 29)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "Ok"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnOpenFile
        '
        Me.btnOpenFile.Location = New System.Drawing.Point(225, 438)
        Me.btnOpenFile.Name = "btnOpenFile"
        Me.btnOpenFile.Size = New System.Drawing.Size(123, 29)
        Me.btnOpenFile.TabIndex = 5
        Me.btnOpenFile.Text = "Open image file"
        Me.btnOpenFile.UseVisualStyleBackColor = True
        '
        'btnCLIPB
        '
        Me.btnCLIPB.Location = New System.Drawing.Point(12, 438)
        Me.btnCLIPB.Name = "btnCLIPB"
        Me.btnCLIPB.Size = New System.Drawing.Size(123, 29)
        Me.btnCLIPB.TabIndex = 6
        Me.btnCLIPB.Text = "Copy text to clipboard"
        Me.btnCLIPB.UseVisualStyleBackColor = True
        '
        'statOCR
        '
        Me.statOCR.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stat_lbl, Me.prgOCR})
        Me.statOCR.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.statOCR.Location = New System.Drawing.Point(0, 497)
        Me.statOCR.Name = "statOCR"
        Me.statOCR.Size = New System.Drawing.Size(626, 22)
        Me.statOCR.TabIndex = 8
        Me.statOCR.Text = "StatusStrip1"
        '
        'stat_lbl
        '
        Me.stat_lbl.Name = "stat_lbl"
        Me.stat_lbl.Size = New System.Drawing.Size(0, 17)
        '
        'prgOCR
        '
        Me.prgOCR.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.prgOCR.Name = "prgOCR"
        Me.prgOCR.Size = New System.Drawing.Size(100, 16)
        Me.prgOCR.Visible = False
        '
        'spltC
        '
        Me.spltC.Location = New System.Drawing.Point(5, 28)
        Me.spltC.Name = "spltC"
        Me.spltC.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spltC.Panel1
        '
        Me.spltC.Panel1.AutoScroll = True
        Me.spltC.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.spltC.Panel1.Controls.Add(Me.picOCR)
        '
        'spltC.Panel2
        '
        Me.spltC.Panel2.Controls.Add(Me.txtOCR)
        Me.spltC.Size = New System.Drawing.Size(606, 401)
        Me.spltC.SplitterDistance = 221
        Me.spltC.TabIndex = 10
        '
        'picOCR
        '
        Me.picOCR.Location = New System.Drawing.Point(0, 0)
        Me.picOCR.Name = "picOCR"
        Me.picOCR.Size = New System.Drawing.Size(503, 145)
        Me.picOCR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picOCR.TabIndex = 9
        Me.picOCR.TabStop = False
        '
        'txtOCR
        '
        Me.txtOCR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtOCR.Location = New System.Drawing.Point(0, 0)
        Me.txtOCR.Multiline = True
        Me.txtOCR.Name = "txtOCR"
        Me.txtOCR.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtOCR.Size = New System.Drawing.Size(606, 176)
        Me.txtOCR.TabIndex = 0
        '
        'tst
        '
        Me.tst.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tst_OCR, Me.ToolStripSeparator1, Me.tst_ZIN, Me.tst_ZOUT, Me.ToolStripSeparator2, Me.tst_FIT, Me.ToolStripSeparator3, Me.tst_SEL})
        Me.tst.Location = New System.Drawing.Point(0, 0)
        Me.tst.Name = "tst"
        Me.tst.Size = New System.Drawing.Size(626, 25)
        Me.tst.TabIndex = 11
        Me.tst.Text = "ToolStrip1"
        '
        'tst_OCR
        '
        Me.tst_OCR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tst_OCR.Image = CType(resources.GetObject("tst_OCR.Image"), System.Drawing.Image)
        Me.tst_OCR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tst_OCR.Name = "tst_OCR"
        Me.tst_OCR.Size = New System.Drawing.Size(23, 22)
        Me.tst_OCR.Text = "ToolStripButton3"
        Me.tst_OCR.ToolTipText = "Read text from image (perform OCR) on whole image or selected area"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tst_ZIN
        '
        Me.tst_ZIN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tst_ZIN.Image = CType(resources.GetObject("tst_ZIN.Image"), System.Drawing.Image)
        Me.tst_ZIN.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tst_ZIN.Name = "tst_ZIN"
        Me.tst_ZIN.Size = New System.Drawing.Size(23, 22)
        Me.tst_ZIN.ToolTipText = "Zoom in by a factor of 25%"
        '
        'tst_ZOUT
        '
        Me.tst_ZOUT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tst_ZOUT.Image = CType(resources.GetObject("tst_ZOUT.Image"), System.Drawing.Image)
        Me.tst_ZOUT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tst_ZOUT.Name = "tst_ZOUT"
        Me.tst_ZOUT.Size = New System.Drawing.Size(23, 22)
        Me.tst_ZOUT.Text = "ToolStripButton2"
        Me.tst_ZOUT.ToolTipText = "Zoom out by a factor of 25%"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tst_FIT
        '
        Me.tst_FIT.CheckOnClick = True
        Me.tst_FIT.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tst_FIT.Image = CType(resources.GetObject("tst_FIT.Image"), System.Drawing.Image)
        Me.tst_FIT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tst_FIT.Name = "tst_FIT"
        Me.tst_FIT.Size = New System.Drawing.Size(23, 22)
        Me.tst_FIT.ToolTipText = "Fit the image (this is not recommended as it may produce poor OCR results)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tst_SEL
        '
        Me.tst_SEL.CheckOnClick = True
        Me.tst_SEL.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tst_SEL.Image = CType(resources.GetObject("tst_SEL.Image"), System.Drawing.Image)
        Me.tst_SEL.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tst_SEL.Name = "tst_SEL"
        Me.tst_SEL.Size = New System.Drawing.Size(23, 22)
        Me.tst_SEL.Text = "ToolStripButton1"
        Me.tst_SEL.ToolTipText = "Use this tool to specify the image area to OCR"
        '
        'frmOCR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(626, 519)
        Me.Controls.Add(Me.tst)
        Me.Controls.Add(Me.spltC)
        Me.Controls.Add(Me.statOCR)
        Me.Controls.Add(Me.btnCLIPB)
        Me.Controls.Add(Me.btnOpenFile)
        Me.Controls.Add(Me.btnCANCEL)
        Me.Controls.Add(Me.btnOK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmOCR"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.statOCR.ResumeLayout(False)
        Me.statOCR.PerformLayout()
        Me.spltC.Panel1.ResumeLayout(False)
        Me.spltC.Panel1.PerformLayout()
        Me.spltC.Panel2.ResumeLayout(False)
        Me.spltC.Panel2.PerformLayout()
        CType(Me.spltC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spltC.ResumeLayout(False)
        CType(Me.picOCR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tst.ResumeLayout(False)
        Me.tst.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCANCEL As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnOpenFile As System.Windows.Forms.Button
    Friend WithEvents btnCLIPB As System.Windows.Forms.Button
    Friend WithEvents statOCR As System.Windows.Forms.StatusStrip
    Friend WithEvents spltC As System.Windows.Forms.SplitContainer
    Friend WithEvents picOCR As System.Windows.Forms.PictureBox
    Friend WithEvents prgOCR As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents stat_lbl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents txtOCR As System.Windows.Forms.TextBox
    Friend WithEvents tst As System.Windows.Forms.ToolStrip
    Friend WithEvents tst_ZIN As System.Windows.Forms.ToolStripButton
    Friend WithEvents tst_ZOUT As System.Windows.Forms.ToolStripButton
    Friend WithEvents tst_OCR As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tst_FIT As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tst_SEL As System.Windows.Forms.ToolStripButton
End Class
