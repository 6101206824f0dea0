<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManageList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManageList))
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.grpLIST = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rad_EM_n = New System.Windows.Forms.RadioButton()
        Me.rad_EM_y = New System.Windows.Forms.RadioButton()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.grpC = New System.Windows.Forms.GroupBox()
        Me.rad_cs_n = New System.Windows.Forms.RadioButton()
        Me.rad_cs_y = New System.Windows.Forms.RadioButton()
        Me.grp1st = New System.Windows.Forms.GroupBox()
        Me.rad_1_n = New System.Windows.Forms.RadioButton()
        Me.rad_1_y = New System.Windows.Forms.RadioButton()
        Me.grpEnd = New System.Windows.Forms.GroupBox()
        Me.rad_lst_n = New System.Windows.Forms.RadioButton()
        Me.rad_lst_y = New System.Windows.Forms.RadioButton()
        Me.grpAO = New System.Windows.Forms.GroupBox()
        Me.rad_app_title = New System.Windows.Forms.RadioButton()
        Me.rad_app_art = New System.Windows.Forms.RadioButton()
        Me.rad_app_both = New System.Windows.Forms.RadioButton()
        Me.grpRT = New System.Windows.Forms.GroupBox()
        Me.rad_rep_case = New System.Windows.Forms.RadioButton()
        Me.rad_rep_gen = New System.Windows.Forms.RadioButton()
        Me.btnSaveEntry = New System.Windows.Forms.Button()
        Me.txtNew = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtOld = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnRestore = New System.Windows.Forms.Button()
        Me.grpLists = New System.Windows.Forms.GroupBox()
        Me.lblCOUNT = New System.Windows.Forms.Label()
        Me.brnRemove = New System.Windows.Forms.Button()
        Me.lstLIST = New System.Windows.Forms.ListView()
        Me.statMAN = New System.Windows.Forms.StatusStrip()
        Me.statMAN_lbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.grpLIST.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpC.SuspendLayout()
        Me.grp1st.SuspendLayout()
        Me.grpEnd.SuspendLayout()
        Me.grpAO.SuspendLayout()
        Me.grpRT.SuspendLayout()
        Me.grpLists.SuspendLayout()
        Me.statMAN.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(533, 501)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(123, 29)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel and close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(662, 501)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(123, 29)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save list and close"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'grpLIST
        '
        Me.grpLIST.Controls.Add(Me.GroupBox1)
        Me.grpLIST.Controls.Add(Me.btnClear)
        Me.grpLIST.Controls.Add(Me.grpC)
        Me.grpLIST.Controls.Add(Me.grp1st)
        Me.grpLIST.Controls.Add(Me.grpEnd)
        Me.grpLIST.Controls.Add(Me.grpAO)
        Me.grpLIST.Controls.Add(Me.grpRT)
        Me.grpLIST.Controls.Add(Me.btnSaveEntry)
        Me.grpLIST.Controls.Add(Me.txtNew)
        Me.grpLIST.Controls.Add(Me.Label2)
        Me.grpLIST.Controls.Add(Me.txtOld)
        Me.grpLIST.Controls.Add(Me.Label1)
        Me.grpLIST.Location = New System.Drawing.Point(528, 13)
        Me.grpLIST.Name = "grpLIST"
        Me.grpLIST.Size = New System.Drawing.Size(257, 482)
        Me.grpLIST.TabIndex = 5
        Me.grpLIST.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rad_EM_n)
        Me.GroupBox1.Controls.Add(Me.rad_EM_y)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 97)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(241, 52)
        Me.GroupBox1.TabIndex = 30
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Exact match"
        '
        'rad_EM_n
        '
        Me.rad_EM_n.AutoSize = True
        Me.rad_EM_n.Location = New System.Drawing.Point(55, 19)
        Me.rad_EM_n.Name = "rad_EM_n"
        Me.rad_EM_n.Size = New System.Drawing.Size(39, 17)
        Me.rad_EM_n.TabIndex = 11
        Me.rad_EM_n.TabStop = True
        Me.rad_EM_n.Text = "No"
        Me.rad_EM_n.UseVisualStyleBackColor = True
        '
        'rad_EM_y
        '
        Me.rad_EM_y.AutoSize = True
        Me.rad_EM_y.Location = New System.Drawing.Point(6, 19)
        Me.rad_EM_y.Name = "rad_EM_y"
        Me.rad_EM_y.Size = New System.Drawing.Size(43, 17)
        Me.rad_EM_y.TabIndex = 10
        Me.rad_EM_y.TabStop = True
        Me.rad_EM_y.Text = "Yes"
        Me.rad_EM_y.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(31, 445)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(107, 29)
        Me.btnClear.TabIndex = 29
        Me.btnClear.Text = "Clear entry"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'grpC
        '
        Me.grpC.Controls.Add(Me.rad_cs_n)
        Me.grpC.Controls.Add(Me.rad_cs_y)
        Me.grpC.Location = New System.Drawing.Point(6, 155)
        Me.grpC.Name = "grpC"
        Me.grpC.Size = New System.Drawing.Size(241, 52)
        Me.grpC.TabIndex = 28
        Me.grpC.TabStop = False
        Me.grpC.Text = "Case-sensitive match"
        '
        'rad_cs_n
        '
        Me.rad_cs_n.AutoSize = True
        Me.rad_cs_n.Location = New System.Drawing.Point(57, 19)
        Me.rad_cs_n.Name = "rad_cs_n"
        Me.rad_cs_n.Size = New System.Drawing.Size(39, 17)
        Me.rad_cs_n.TabIndex = 9
        Me.rad_cs_n.TabStop = True
        Me.rad_cs_n.Text = "No"
        Me.rad_cs_n.UseVisualStyleBackColor = True
        '
        'rad_cs_y
        '
        Me.rad_cs_y.AutoSize = True
        Me.rad_cs_y.Location = New System.Drawing.Point(8, 19)
        Me.rad_cs_y.Name = "rad_cs_y"
        Me.rad_cs_y.Size = New System.Drawing.Size(43, 17)
        Me.rad_cs_y.TabIndex = 8
        Me.rad_cs_y.TabStop = True
        Me.rad_cs_y.Text = "Yes"
        Me.rad_cs_y.UseVisualStyleBackColor = True
        '
        'grp1st
        '
        Me.grp1st.Controls.Add(Me.rad_1_n)
        Me.grp1st.Controls.Add(Me.rad_1_y)
        Me.grp1st.Location = New System.Drawing.Point(6, 213)
        Me.grp1st.Name = "grp1st"
        Me.grp1st.Size = New System.Drawing.Size(241, 52)
        Me.grp1st.TabIndex = 27
        Me.grp1st.TabStop = False
        Me.grp1st.Text = "Replace even if it is the first word of a phrase"
        '
        'rad_1_n
        '
        Me.rad_1_n.AutoSize = True
        Me.rad_1_n.Location = New System.Drawing.Point(57, 19)
        Me.rad_1_n.Name = "rad_1_n"
        Me.rad_1_n.Size = New System.Drawing.Size(39, 17)
        Me.rad_1_n.TabIndex = 12
        Me.rad_1_n.TabStop = True
        Me.rad_1_n.Text = "No"
        Me.rad_1_n.UseVisualStyleBackColor = True
        '
        'rad_1_y
        '
        Me.rad_1_y.AutoSize = True
        Me.rad_1_y.Location = New System.Drawing.Point(8, 19)
        Me.rad_1_y.Name = "rad_1_y"
        Me.rad_1_y.Size = New System.Drawing.Size(43, 17)
        Me.rad_1_y.TabIndex = 11
        Me.rad_1_y.TabStop = True
        Me.rad_1_y.Text = "Yes"
        Me.rad_1_y.UseVisualStyleBackColor = True
        '
        'grpEnd
        '
        Me.grpEnd.Controls.Add(Me.rad_lst_n)
        Me.grpEnd.Controls.Add(Me.rad_lst_y)
        Me.grpEnd.Location = New System.Drawing.Point(6, 271)
        Me.grpEnd.Name = "grpEnd"
        Me.grpEnd.Size = New System.Drawing.Size(241, 52)
        Me.grpEnd.TabIndex = 26
        Me.grpEnd.TabStop = False
        Me.grpEnd.Text = "Replace even if it is the last word of a phrase"
        '
        'rad_lst_n
        '
        Me.rad_lst_n.AutoSize = True
        Me.rad_lst_n.Location = New System.Drawing.Point(55, 19)
        Me.rad_lst_n.Name = "rad_lst_n"
        Me.rad_lst_n.Size = New System.Drawing.Size(39, 17)
        Me.rad_lst_n.TabIndex = 15
        Me.rad_lst_n.TabStop = True
        Me.rad_lst_n.Text = "No"
        Me.rad_lst_n.UseVisualStyleBackColor = True
        '
        'rad_lst_y
        '
        Me.rad_lst_y.AutoSize = True
        Me.rad_lst_y.Location = New System.Drawing.Point(6, 19)
        Me.rad_lst_y.Name = "rad_lst_y"
        Me.rad_lst_y.Size = New System.Drawing.Size(43, 17)
        Me.rad_lst_y.TabIndex = 14
        Me.rad_lst_y.TabStop = True
        Me.rad_lst_y.Text = "Yes"
        Me.rad_lst_y.UseVisualStyleBackColor = True
        '
        'grpAO
        '
        Me.grpAO.Controls.Add(Me.rad_app_title)
        Me.grpAO.Controls.Add(Me.rad_app_art)
        Me.grpAO.Controls.Add(Me.rad_app_both)
        Me.grpAO.Location = New System.Drawing.Point(6, 329)
        Me.grpAO.Name = "grpAO"
        Me.grpAO.Size = New System.Drawing.Size(241, 52)
        Me.grpAO.TabIndex = 25
        Me.grpAO.TabStop = False
        Me.grpAO.Text = "Applicable on"
        '
        'rad_app_title
        '
        Me.rad_app_title.AutoSize = True
        Me.rad_app_title.Location = New System.Drawing.Point(163, 19)
        Me.rad_app_title.Name = "rad_app_title"
        Me.rad_app_title.Size = New System.Drawing.Size(67, 17)
        Me.rad_app_title.TabIndex = 19
        Me.rad_app_title.TabStop = True
        Me.rad_app_title.Text = "Title only"
        Me.rad_app_title.UseVisualStyleBackColor = True
        '
        'rad_app_art
        '
        Me.rad_app_art.AutoSize = True
        Me.rad_app_art.Location = New System.Drawing.Point(87, 19)
        Me.rad_app_art.Name = "rad_app_art"
        Me.rad_app_art.Size = New System.Drawing.Size(70, 17)
        Me.rad_app_art.TabIndex = 18
        Me.rad_app_art.TabStop = True
        Me.rad_app_art.Text = "Artist only"
        Me.rad_app_art.UseVisualStyleBackColor = True
        '
        'rad_app_both
        '
        Me.rad_app_both.AutoSize = True
        Me.rad_app_both.Location = New System.Drawing.Point(6, 19)
        Me.rad_app_both.Name = "rad_app_both"
        Me.rad_app_both.Size = New System.Drawing.Size(75, 17)
        Me.rad_app_both.TabIndex = 17
        Me.rad_app_both.TabStop = True
        Me.rad_app_both.Text = "Everything"
        Me.rad_app_both.UseVisualStyleBackColor = True
        '
        'grpRT
        '
        Me.grpRT.Controls.Add(Me.rad_rep_case)
        Me.grpRT.Controls.Add(Me.rad_rep_gen)
        Me.grpRT.Location = New System.Drawing.Point(6, 387)
        Me.grpRT.Name = "grpRT"
        Me.grpRT.Size = New System.Drawing.Size(241, 52)
        Me.grpRT.TabIndex = 24
        Me.grpRT.TabStop = False
        Me.grpRT.Text = "Replace type"
        '
        'rad_rep_case
        '
        Me.rad_rep_case.AutoSize = True
        Me.rad_rep_case.Location = New System.Drawing.Point(70, 19)
        Me.rad_rep_case.Name = "rad_rep_case"
        Me.rad_rep_case.Size = New System.Drawing.Size(93, 17)
        Me.rad_rep_case.TabIndex = 22
        Me.rad_rep_case.TabStop = True
        Me.rad_rep_case.Text = "Case sensitive"
        Me.rad_rep_case.UseVisualStyleBackColor = True
        '
        'rad_rep_gen
        '
        Me.rad_rep_gen.AutoSize = True
        Me.rad_rep_gen.Location = New System.Drawing.Point(6, 19)
        Me.rad_rep_gen.Name = "rad_rep_gen"
        Me.rad_rep_gen.Size = New System.Drawing.Size(62, 17)
        Me.rad_rep_gen.TabIndex = 21
        Me.rad_rep_gen.TabStop = True
        Me.rad_rep_gen.Text = "General"
        Me.rad_rep_gen.UseVisualStyleBackColor = True
        '
        'btnSaveEntry
        '
        Me.btnSaveEntry.Location = New System.Drawing.Point(144, 445)
        Me.btnSaveEntry.Name = "btnSaveEntry"
        Me.btnSaveEntry.Size = New System.Drawing.Size(107, 29)
        Me.btnSaveEntry.TabIndex = 23
        Me.btnSaveEntry.Text = "Add entry"
        Me.btnSaveEntry.UseVisualStyleBackColor = True
        '
        'txtNew
        '
        Me.txtNew.Location = New System.Drawing.Point(5, 71)
        Me.txtNew.MaxLength = 150
        Me.txtNew.Name = "txtNew"
        Me.txtNew.Size = New System.Drawing.Size(245, 20)
        Me.txtNew.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Replace with:"
        '
        'txtOld
        '
        Me.txtOld.Location = New System.Drawing.Point(6, 32)
        Me.txtOld.MaxLength = 150
        Me.txtOld.Name = "txtOld"
        Me.txtOld.Size = New System.Drawing.Size(245, 20)
        Me.txtOld.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Find string:"
        '
        'btnRestore
        '
        Me.btnRestore.Location = New System.Drawing.Point(12, 501)
        Me.btnRestore.Name = "btnRestore"
        Me.btnRestore.Size = New System.Drawing.Size(123, 29)
        Me.btnRestore.TabIndex = 6
        Me.btnRestore.Text = "Restore factory list"
        Me.btnRestore.UseVisualStyleBackColor = True
        '
        'grpLists
        '
        Me.grpLists.Controls.Add(Me.lblCOUNT)
        Me.grpLists.Controls.Add(Me.brnRemove)
        Me.grpLists.Controls.Add(Me.lstLIST)
        Me.grpLists.Location = New System.Drawing.Point(12, 12)
        Me.grpLists.Name = "grpLists"
        Me.grpLists.Size = New System.Drawing.Size(510, 483)
        Me.grpLists.TabIndex = 7
        Me.grpLists.TabStop = False
        '
        'lblCOUNT
        '
        Me.lblCOUNT.AutoSize = True
        Me.lblCOUNT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCOUNT.Location = New System.Drawing.Point(6, 454)
        Me.lblCOUNT.Name = "lblCOUNT"
        Me.lblCOUNT.Size = New System.Drawing.Size(0, 13)
        Me.lblCOUNT.TabIndex = 24
        '
        'brnRemove
        '
        Me.brnRemove.Location = New System.Drawing.Point(351, 446)
        Me.brnRemove.Name = "brnRemove"
        Me.brnRemove.Size = New System.Drawing.Size(153, 29)
        Me.brnRemove.TabIndex = 23
        Me.brnRemove.Text = "Remove selected entries"
        Me.brnRemove.UseVisualStyleBackColor = True
        '
        'lstLIST
        '
        Me.lstLIST.HideSelection = False
        Me.lstLIST.Location = New System.Drawing.Point(6, 19)
        Me.lstLIST.Name = "lstLIST"
        Me.lstLIST.Size = New System.Drawing.Size(498, 421)
        Me.lstLIST.TabIndex = 1
        Me.lstLIST.UseCompatibleStateImageBehavior = False
        '
        'statMAN
        '
        Me.statMAN.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.statMAN_lbl})
        Me.statMAN.Location = New System.Drawing.Point(0, 540)
        Me.statMAN.Name = "statMAN"
        Me.statMAN.Size = New System.Drawing.Size(797, 22)
        Me.statMAN.SizingGrip = False
        Me.statMAN.TabIndex = 8
        Me.statMAN.Text = "StatusStrip1"
        '
        'statMAN_lbl
        '
        Me.statMAN_lbl.Name = "statMAN_lbl"
        Me.statMAN_lbl.Size = New System.Drawing.Size(0, 17)
        '
        'frmManageList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(797, 562)
        Me.Controls.Add(Me.statMAN)
        Me.Controls.Add(Me.grpLists)
        Me.Controls.Add(Me.btnRestore)
        Me.Controls.Add(Me.grpLIST)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnSave)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmManageList"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manage replace list"
        Me.grpLIST.ResumeLayout(False)
        Me.grpLIST.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpC.ResumeLayout(False)
        Me.grpC.PerformLayout()
        Me.grp1st.ResumeLayout(False)
        Me.grp1st.PerformLayout()
        Me.grpEnd.ResumeLayout(False)
        Me.grpEnd.PerformLayout()
        Me.grpAO.ResumeLayout(False)
        Me.grpAO.PerformLayout()
        Me.grpRT.ResumeLayout(False)
        Me.grpRT.PerformLayout()
        Me.grpLists.ResumeLayout(False)
        Me.grpLists.PerformLayout()
        Me.statMAN.ResumeLayout(False)
        Me.statMAN.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents grpLIST As System.Windows.Forms.GroupBox
    Friend WithEvents txtNew As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtOld As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRestore As System.Windows.Forms.Button
    Friend WithEvents grpLists As System.Windows.Forms.GroupBox
    Friend WithEvents brnRemove As System.Windows.Forms.Button
    Friend WithEvents lstLIST As System.Windows.Forms.ListView
    Friend WithEvents btnSaveEntry As System.Windows.Forms.Button
    Friend WithEvents grpRT As System.Windows.Forms.GroupBox
    Friend WithEvents rad_rep_case As System.Windows.Forms.RadioButton
    Friend WithEvents rad_rep_gen As System.Windows.Forms.RadioButton
    Friend WithEvents grpC As System.Windows.Forms.GroupBox
    Friend WithEvents rad_cs_n As System.Windows.Forms.RadioButton
    Friend WithEvents rad_cs_y As System.Windows.Forms.RadioButton
    Friend WithEvents grp1st As System.Windows.Forms.GroupBox
    Friend WithEvents rad_1_n As System.Windows.Forms.RadioButton
    Friend WithEvents rad_1_y As System.Windows.Forms.RadioButton
    Friend WithEvents grpEnd As System.Windows.Forms.GroupBox
    Friend WithEvents rad_lst_n As System.Windows.Forms.RadioButton
    Friend WithEvents rad_lst_y As System.Windows.Forms.RadioButton
    Friend WithEvents grpAO As System.Windows.Forms.GroupBox
    Friend WithEvents rad_app_title As System.Windows.Forms.RadioButton
    Friend WithEvents rad_app_art As System.Windows.Forms.RadioButton
    Friend WithEvents rad_app_both As System.Windows.Forms.RadioButton
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rad_EM_n As System.Windows.Forms.RadioButton
    Friend WithEvents rad_EM_y As System.Windows.Forms.RadioButton
    Friend WithEvents lblCOUNT As System.Windows.Forms.Label
    Friend WithEvents statMAN As System.Windows.Forms.StatusStrip
    Friend WithEvents statMAN_lbl As System.Windows.Forms.ToolStripStatusLabel
End Class
