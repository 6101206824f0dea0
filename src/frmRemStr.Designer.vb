<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRemStr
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRemStr))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.lstParts = New System.Windows.Forms.ListView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCurrent = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtRemString = New System.Windows.Forms.TextBox()
        Me.lstReplace = New System.Windows.Forms.ListView()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNewFilename = New System.Windows.Forms.TextBox()
        Me.btnRemSelLst = New System.Windows.Forms.Button()
        Me.btnClearLst = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtRepWith = New System.Windows.Forms.TextBox()
        Me.btnAddSave = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.lstParts)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(253, 345)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filename parts:"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(6, 287)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(223, 17)
        Me.CheckBox1.TabIndex = 3
        Me.CheckBox1.Text = "Dash is delimited with spaces before/after"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(107, 310)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(140, 29)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Select a random file"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'lstParts
        '
        Me.lstParts.Location = New System.Drawing.Point(6, 19)
        Me.lstParts.Name = "lstParts"
        Me.lstParts.Size = New System.Drawing.Size(241, 262)
        Me.lstParts.TabIndex = 2
        Me.lstParts.UseCompatibleStateImageBehavior = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(659, 328)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 29)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Ok"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(530, 328)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(123, 29)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(271, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Current filename:"
        '
        'txtCurrent
        '
        Me.txtCurrent.Location = New System.Drawing.Point(363, 14)
        Me.txtCurrent.Name = "txtCurrent"
        Me.txtCurrent.ReadOnly = True
        Me.txtCurrent.Size = New System.Drawing.Size(419, 20)
        Me.txtCurrent.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(271, 53)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Remove string:"
        '
        'txtRemString
        '
        Me.txtRemString.Location = New System.Drawing.Point(363, 50)
        Me.txtRemString.Name = "txtRemString"
        Me.txtRemString.Size = New System.Drawing.Size(419, 20)
        Me.txtRemString.TabIndex = 6
        '
        'lstReplace
        '
        Me.lstReplace.HideSelection = False
        Me.lstReplace.Location = New System.Drawing.Point(363, 144)
        Me.lstReplace.Name = "lstReplace"
        Me.lstReplace.Size = New System.Drawing.Size(419, 107)
        Me.lstReplace.TabIndex = 9
        Me.lstReplace.UseCompatibleStateImageBehavior = False
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(659, 109)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(123, 29)
        Me.btnAdd.TabIndex = 8
        Me.btnAdd.Text = "Add to list"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(271, 144)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Replace list:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(271, 295)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Preview filename:"
        '
        'txtNewFilename
        '
        Me.txtNewFilename.Location = New System.Drawing.Point(363, 292)
        Me.txtNewFilename.Name = "txtNewFilename"
        Me.txtNewFilename.ReadOnly = True
        Me.txtNewFilename.Size = New System.Drawing.Size(419, 20)
        Me.txtNewFilename.TabIndex = 12
        '
        'btnRemSelLst
        '
        Me.btnRemSelLst.Location = New System.Drawing.Point(603, 257)
        Me.btnRemSelLst.Name = "btnRemSelLst"
        Me.btnRemSelLst.Size = New System.Drawing.Size(179, 29)
        Me.btnRemSelLst.TabIndex = 10
        Me.btnRemSelLst.Text = "Remove selected from list"
        Me.btnRemSelLst.UseVisualStyleBackColor = True
        '
        'btnClearLst
        '
        Me.btnClearLst.Location = New System.Drawing.Point(468, 257)
        Me.btnClearLst.Name = "btnClearLst"
        Me.btnClearLst.Size = New System.Drawing.Size(129, 29)
        Me.btnClearLst.TabIndex = 11
        Me.btnClearLst.Text = "Clear list"
        Me.btnClearLst.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(271, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Replace with:"
        '
        'txtRepWith
        '
        Me.txtRepWith.Location = New System.Drawing.Point(363, 83)
        Me.txtRepWith.Name = "txtRepWith"
        Me.txtRepWith.Size = New System.Drawing.Size(419, 20)
        Me.txtRepWith.TabIndex = 7
        '
        'btnAddSave
        '
        Me.btnAddSave.Location = New System.Drawing.Point(530, 109)
        Me.btnAddSave.Name = "btnAddSave"
        Me.btnAddSave.Size = New System.Drawing.Size(123, 29)
        Me.btnAddSave.TabIndex = 17
        Me.btnAddSave.Text = "Add to list and save"
        Me.btnAddSave.UseVisualStyleBackColor = True
        '
        'frmRemStr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 369)
        Me.Controls.Add(Me.btnAddSave)
        Me.Controls.Add(Me.txtRepWith)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnClearLst)
        Me.Controls.Add(Me.btnRemSelLst)
        Me.Controls.Add(Me.txtNewFilename)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.lstReplace)
        Me.Controls.Add(Me.txtRemString)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCurrent)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRemStr"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Replace String"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstParts As System.Windows.Forms.ListView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCurrent As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRemString As System.Windows.Forms.TextBox
    Friend WithEvents lstReplace As System.Windows.Forms.ListView
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNewFilename As System.Windows.Forms.TextBox
    Friend WithEvents btnRemSelLst As System.Windows.Forms.Button
    Friend WithEvents btnClearLst As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRepWith As System.Windows.Forms.TextBox
    Friend WithEvents btnAddSave As System.Windows.Forms.Button
End Class
