<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEdit))
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtCurFN = New System.Windows.Forms.TextBox
        Me.chkAddRep = New System.Windows.Forms.CheckBox
        Me.tlbar = New System.Windows.Forms.ToolStrip
        Me.btnProcess = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCap = New System.Windows.Forms.ToolStripDropDownButton
        Me.mnuCap_StandAloneLetters = New System.Windows.Forms.ToolStripMenuItem
        Me.btnCap_all = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCap_First = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCap_CapParen = New System.Windows.Forms.ToolStripMenuItem
        Me.btnDeCap = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkAbumArtist = New System.Windows.Forms.CheckBox
        Me.chkAppAllArt = New System.Windows.Forms.CheckBox
        Me.txtTitle = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtArtist = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTrack = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.tlbar.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(286, 196)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(123, 29)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(415, 196)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 29)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Ok"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Current filename:"
        '
        'txtCurFN
        '
        Me.txtCurFN.Location = New System.Drawing.Point(104, 37)
        Me.txtCurFN.Name = "txtCurFN"
        Me.txtCurFN.ReadOnly = True
        Me.txtCurFN.Size = New System.Drawing.Size(434, 20)
        Me.txtCurFN.TabIndex = 8
        '
        'chkAddRep
        '
        Me.chkAddRep.AutoSize = True
        Me.chkAddRep.Location = New System.Drawing.Point(12, 203)
        Me.chkAddRep.Name = "chkAddRep"
        Me.chkAddRep.Size = New System.Drawing.Size(200, 17)
        Me.chkAddRep.TabIndex = 7
        Me.chkAddRep.Text = "Remeber change (add to replace list)"
        Me.chkAddRep.UseVisualStyleBackColor = True
        '
        'tlbar
        '
        Me.tlbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnProcess, Me.ToolStripSeparator1, Me.btnCap, Me.btnDeCap})
        Me.tlbar.Location = New System.Drawing.Point(0, 0)
        Me.tlbar.Name = "tlbar"
        Me.tlbar.Size = New System.Drawing.Size(543, 25)
        Me.tlbar.TabIndex = 9
        '
        'btnProcess
        '
        Me.btnProcess.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnProcess.Image = CType(resources.GetObject("btnProcess.Image"), System.Drawing.Image)
        Me.btnProcess.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnProcess.Name = "btnProcess"
        Me.btnProcess.Size = New System.Drawing.Size(51, 22)
        Me.btnProcess.Text = "Process"
        Me.btnProcess.ToolTipText = "Process (F5)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnCap
        '
        Me.btnCap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnCap.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCap_StandAloneLetters, Me.btnCap_all, Me.ToolStripSeparator2, Me.btnCap_First, Me.mnuCap_CapParen})
        Me.btnCap.Image = CType(resources.GetObject("btnCap.Image"), System.Drawing.Image)
        Me.btnCap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCap.Name = "btnCap"
        Me.btnCap.Size = New System.Drawing.Size(71, 22)
        Me.btnCap.Text = "Capitalize"
        '
        'mnuCap_StandAloneLetters
        '
        Me.mnuCap_StandAloneLetters.Name = "mnuCap_StandAloneLetters"
        Me.mnuCap_StandAloneLetters.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.mnuCap_StandAloneLetters.Size = New System.Drawing.Size(339, 22)
        Me.mnuCap_StandAloneLetters.Text = "Stand-alone letters only"
        '
        'btnCap_all
        '
        Me.btnCap_all.Name = "btnCap_all"
        Me.btnCap_all.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.btnCap_all.Size = New System.Drawing.Size(339, 22)
        Me.btnCap_all.Text = "Capitalize all"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(336, 6)
        '
        'btnCap_First
        '
        Me.btnCap_First.Name = "btnCap_First"
        Me.btnCap_First.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.btnCap_First.Size = New System.Drawing.Size(339, 22)
        Me.btnCap_First.Text = "First letter of all words"
        '
        'mnuCap_CapParen
        '
        Me.mnuCap_CapParen.CheckOnClick = True
        Me.mnuCap_CapParen.Name = "mnuCap_CapParen"
        Me.mnuCap_CapParen.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuCap_CapParen.Size = New System.Drawing.Size(339, 22)
        Me.mnuCap_CapParen.Text = "Capitalize words in parentheses as artist names"
        '
        'btnDeCap
        '
        Me.btnDeCap.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDeCap.Image = CType(resources.GetObject("btnDeCap.Image"), System.Drawing.Image)
        Me.btnDeCap.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeCap.Name = "btnDeCap"
        Me.btnDeCap.Size = New System.Drawing.Size(74, 22)
        Me.btnDeCap.Text = "Decapitalize"
        Me.btnDeCap.ToolTipText = "Decapitalize (F6)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkAbumArtist)
        Me.GroupBox1.Controls.Add(Me.chkAppAllArt)
        Me.GroupBox1.Controls.Add(Me.txtTitle)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtArtist)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtTrack)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 63)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(526, 127)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        '
        'chkAbumArtist
        '
        Me.chkAbumArtist.AutoSize = True
        Me.chkAbumArtist.Location = New System.Drawing.Point(253, 75)
        Me.chkAbumArtist.Name = "chkAbumArtist"
        Me.chkAbumArtist.Size = New System.Drawing.Size(223, 17)
        Me.chkAbumArtist.TabIndex = 6
        Me.chkAbumArtist.Text = "Track artist is the same as the album artist"
        Me.chkAbumArtist.UseVisualStyleBackColor = True
        '
        'chkAppAllArt
        '
        Me.chkAppAllArt.AutoSize = True
        Me.chkAppAllArt.Location = New System.Drawing.Point(121, 75)
        Me.chkAppAllArt.Name = "chkAppAllArt"
        Me.chkAppAllArt.Size = New System.Drawing.Size(126, 17)
        Me.chkAppAllArt.TabIndex = 5
        Me.chkAppAllArt.Text = "Apply artist  to all files"
        Me.chkAppAllArt.UseVisualStyleBackColor = True
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(121, 98)
        Me.txtTitle.MaxLength = 150
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(399, 20)
        Me.txtTitle.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Current title:"
        '
        'txtArtist
        '
        Me.txtArtist.Location = New System.Drawing.Point(121, 49)
        Me.txtArtist.MaxLength = 150
        Me.txtArtist.Name = "txtArtist"
        Me.txtArtist.Size = New System.Drawing.Size(399, 20)
        Me.txtArtist.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Current artist name:"
        '
        'txtTrack
        '
        Me.txtTrack.Location = New System.Drawing.Point(121, 13)
        Me.txtTrack.MaxLength = 3
        Me.txtTrack.Name = "txtTrack"
        Me.txtTrack.Size = New System.Drawing.Size(88, 20)
        Me.txtTrack.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Current track number:"
        '
        'frmEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(543, 233)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tlbar)
        Me.Controls.Add(Me.chkAddRep)
        Me.Controls.Add(Me.txtCurFN)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Edit"
        Me.tlbar.ResumeLayout(False)
        Me.tlbar.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCurFN As System.Windows.Forms.TextBox
    Friend WithEvents chkAddRep As System.Windows.Forms.CheckBox
    Friend WithEvents tlbar As System.Windows.Forms.ToolStrip
    Friend WithEvents btnProcess As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeCap As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAbumArtist As System.Windows.Forms.CheckBox
    Friend WithEvents chkAppAllArt As System.Windows.Forms.CheckBox
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtArtist As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTrack As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCap As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents mnuCap_StandAloneLetters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCap_First As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCap_all As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCap_CapParen As System.Windows.Forms.ToolStripMenuItem
End Class
