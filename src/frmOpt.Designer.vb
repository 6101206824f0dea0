<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpt))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkLOCK = New System.Windows.Forms.CheckBox()
        Me.chkPIC = New System.Windows.Forms.CheckBox()
        Me.chkRemReadOnly = New System.Windows.Forms.CheckBox()
        Me.chkGenre = New System.Windows.Forms.CheckBox()
        Me.chkCleanTag = New System.Windows.Forms.CheckBox()
        Me.chkSaveLast = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(115, 182)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(123, 29)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(244, 182)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(123, 29)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "Apply and save"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkLOCK)
        Me.GroupBox1.Controls.Add(Me.chkPIC)
        Me.GroupBox1.Controls.Add(Me.chkRemReadOnly)
        Me.GroupBox1.Controls.Add(Me.chkGenre)
        Me.GroupBox1.Controls.Add(Me.chkCleanTag)
        Me.GroupBox1.Controls.Add(Me.chkSaveLast)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(355, 164)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        '
        'chkLOCK
        '
        Me.chkLOCK.AutoSize = True
        Me.chkLOCK.Location = New System.Drawing.Point(9, 134)
        Me.chkLOCK.Name = "chkLOCK"
        Me.chkLOCK.Size = New System.Drawing.Size(240, 17)
        Me.chkLOCK.TabIndex = 9
        Me.chkLOCK.Text = "Probe folder lock status a priori to any actions"
        Me.chkLOCK.UseVisualStyleBackColor = True
        '
        'chkPIC
        '
        Me.chkPIC.AutoSize = True
        Me.chkPIC.Location = New System.Drawing.Point(9, 111)
        Me.chkPIC.Name = "chkPIC"
        Me.chkPIC.Size = New System.Drawing.Size(332, 17)
        Me.chkPIC.TabIndex = 8
        Me.chkPIC.Text = "Rename selected CD cover to 'folder.jpg' and copy to sub-folders"
        Me.chkPIC.UseVisualStyleBackColor = True
        '
        'chkRemReadOnly
        '
        Me.chkRemReadOnly.AutoSize = True
        Me.chkRemReadOnly.Location = New System.Drawing.Point(9, 88)
        Me.chkRemReadOnly.Name = "chkRemReadOnly"
        Me.chkRemReadOnly.Size = New System.Drawing.Size(265, 17)
        Me.chkRemReadOnly.TabIndex = 7
        Me.chkRemReadOnly.Text = "Remove file/folder read-only attribute (if applicable)"
        Me.chkRemReadOnly.UseVisualStyleBackColor = True
        '
        'chkGenre
        '
        Me.chkGenre.AutoSize = True
        Me.chkGenre.Location = New System.Drawing.Point(9, 65)
        Me.chkGenre.Name = "chkGenre"
        Me.chkGenre.Size = New System.Drawing.Size(107, 17)
        Me.chkGenre.TabIndex = 6
        Me.chkGenre.Text = "Remember genre"
        Me.chkGenre.UseVisualStyleBackColor = True
        '
        'chkCleanTag
        '
        Me.chkCleanTag.AutoSize = True
        Me.chkCleanTag.Location = New System.Drawing.Point(9, 42)
        Me.chkCleanTag.Name = "chkCleanTag"
        Me.chkCleanTag.Size = New System.Drawing.Size(207, 17)
        Me.chkCleanTag.TabIndex = 3
        Me.chkCleanTag.Text = "Clean all ID3-tags prior to ID3-tag write"
        Me.chkCleanTag.UseVisualStyleBackColor = True
        '
        'chkSaveLast
        '
        Me.chkSaveLast.AutoSize = True
        Me.chkSaveLast.Location = New System.Drawing.Point(9, 19)
        Me.chkSaveLast.Name = "chkSaveLast"
        Me.chkSaveLast.Size = New System.Drawing.Size(135, 17)
        Me.chkSaveLast.TabIndex = 2
        Me.chkSaveLast.Text = "Save last used settings"
        Me.chkSaveLast.UseVisualStyleBackColor = True
        '
        'frmOpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(374, 223)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkRemReadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkGenre As System.Windows.Forms.CheckBox
    Friend WithEvents chkCleanTag As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaveLast As System.Windows.Forms.CheckBox
    Friend WithEvents chkPIC As System.Windows.Forms.CheckBox
    Friend WithEvents chkLOCK As System.Windows.Forms.CheckBox
End Class
