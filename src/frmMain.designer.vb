Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: De volgende procedure is vereist voor de Windows Form-Designer
    'Kan gewijzigd worden met de Windows Form-Designer.  
    'Gebruik niet de code-editor om deze te wijzigen.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnRename = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnToggleAT = New System.Windows.Forms.ToolStripButton()
        Me.btnReplaceStr = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOptions = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuOPT_DashTrNo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResetTN = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnFeat = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCapParen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuReadMisID3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_AlwRdID3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDashSpace = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnDashNoSpace = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTrackClean = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTrackAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSplitDirs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu_opt_OCR = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_opt_clipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu_opt_lists = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnOPT_OTHER = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAbout = New System.Windows.Forms.ToolStripButton()
        Me.lblReport = New System.Windows.Forms.ToolStripLabel()
        Me.stsMAIN = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblRenProcess = New System.Windows.Forms.ToolStripStatusLabel()
        Me.prgPER = New System.Windows.Forms.ToolStripProgressBar()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lstMAIN = New System.Windows.Forms.ListView()
        Me.grpDIR = New System.Windows.Forms.GroupBox()
        Me.picCOV = New System.Windows.Forms.PictureBox()
        Me.txtGenre = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtDISC = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblMULTI = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtYear = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTitle = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtArtist = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnu_ctx_ID3fillmis = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_ctx_ID3fill = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu_xtx_toggle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_ctx_edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu_ctx_play = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu_ctx_del = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnu_ctx_fileprop = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_ctx_inet = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ctx_mnu_picCOV = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctx_mnu_OthFls = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStrip1.SuspendLayout()
        Me.stsMAIN.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.grpDIR.SuspendLayout()
        CType(Me.picCOV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ctx_mnu_picCOV.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRename, Me.ToolStripSeparator1, Me.btnToggleAT, Me.btnReplaceStr, Me.btnEdit, Me.ToolStripSeparator2, Me.btnOptions, Me.btnAbout, Me.lblReport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(991, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnRename
        '
        Me.btnRename.Image = CType(resources.GetObject("btnRename.Image"), System.Drawing.Image)
        Me.btnRename.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRename.Name = "btnRename"
        Me.btnRename.Size = New System.Drawing.Size(70, 22)
        Me.btnRename.Text = "Rename"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnToggleAT
        '
        Me.btnToggleAT.CheckOnClick = True
        Me.btnToggleAT.Image = CType(resources.GetObject("btnToggleAT.Image"), System.Drawing.Image)
        Me.btnToggleAT.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToggleAT.Name = "btnToggleAT"
        Me.btnToggleAT.Size = New System.Drawing.Size(100, 22)
        Me.btnToggleAT.Text = "Artist <> Title"
        Me.btnToggleAT.ToolTipText = "Toggle between artist and title."
        '
        'btnReplaceStr
        '
        Me.btnReplaceStr.Image = CType(resources.GetObject("btnReplaceStr.Image"), System.Drawing.Image)
        Me.btnReplaceStr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReplaceStr.Name = "btnReplaceStr"
        Me.btnReplaceStr.Size = New System.Drawing.Size(101, 22)
        Me.btnReplaceStr.Text = "Replace string"
        Me.btnReplaceStr.ToolTipText = "Replaces a string (or strings) in all filenames. (F6)"
        '
        'btnEdit
        '
        Me.btnEdit.Image = CType(resources.GetObject("btnEdit.Image"), System.Drawing.Image)
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnEdit.Text = "Edit"
        Me.btnEdit.ToolTipText = "Manually edit a filename (F2)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnOptions
        '
        Me.btnOptions.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOPT_DashTrNo, Me.mnuResetTN, Me.btnFeat, Me.btnCapParen, Me.ToolStripSeparator11, Me.mnuReadMisID3, Me.mnu_AlwRdID3, Me.ToolStripSeparator5, Me.btnDashSpace, Me.btnDashNoSpace, Me.ToolStripSeparator4, Me.mnuTrackClean, Me.mnuTrackAdd, Me.ToolStripSeparator3, Me.mnuSplitDirs, Me.ToolStripSeparator8, Me.mnu_opt_OCR, Me.mnu_opt_clipboard, Me.ToolStripSeparator12, Me.mnu_opt_lists, Me.btnOPT_OTHER})
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(78, 22)
        Me.btnOptions.Text = "Options"
        Me.btnOptions.ToolTipText = "Edit program behaviour (preferences)."
        '
        'mnuOPT_DashTrNo
        '
        Me.mnuOPT_DashTrNo.CheckOnClick = True
        Me.mnuOPT_DashTrNo.Name = "mnuOPT_DashTrNo"
        Me.mnuOPT_DashTrNo.Size = New System.Drawing.Size(336, 22)
        Me.mnuOPT_DashTrNo.Text = "Track-number auto-detection"
        Me.mnuOPT_DashTrNo.ToolTipText = "Explicit the engine to auto-detect the track number (when not seperated by a das" & _
    "h)"
        '
        'mnuResetTN
        '
        Me.mnuResetTN.CheckOnClick = True
        Me.mnuResetTN.Name = "mnuResetTN"
        Me.mnuResetTN.Size = New System.Drawing.Size(336, 22)
        Me.mnuResetTN.Text = "Reset track-number in multi-disc albums"
        Me.mnuResetTN.ToolTipText = "This option explicits the replacement of track-numbers in multi-disc albums"
        '
        'btnFeat
        '
        Me.btnFeat.CheckOnClick = True
        Me.btnFeat.Name = "btnFeat"
        Me.btnFeat.Size = New System.Drawing.Size(336, 22)
        Me.btnFeat.Text = "Move featuring information from title to artist"
        Me.btnFeat.ToolTipText = "Move featuring artist information present the title to artist pane"
        '
        'btnCapParen
        '
        Me.btnCapParen.CheckOnClick = True
        Me.btnCapParen.Name = "btnCapParen"
        Me.btnCapParen.Size = New System.Drawing.Size(336, 22)
        Me.btnCapParen.Text = "Capitalize words in parentheses as artist names"
        Me.btnCapParen.ToolTipText = "Enable this option if artist information (between parentheses) is present in the " & _
    "title."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(333, 6)
        '
        'mnuReadMisID3
        '
        Me.mnuReadMisID3.CheckOnClick = True
        Me.mnuReadMisID3.Name = "mnuReadMisID3"
        Me.mnuReadMisID3.Size = New System.Drawing.Size(336, 22)
        Me.mnuReadMisID3.Tag = "Fill missing information from ID3-tag (if available)"
        Me.mnuReadMisID3.Text = "Fill empty fields from ID3-tag"
        Me.mnuReadMisID3.ToolTipText = "Explicit the engine to recognize the filename apriori and fill only empy fields w" & _
    "ith ID3-tags"
        '
        'mnu_AlwRdID3
        '
        Me.mnu_AlwRdID3.CheckOnClick = True
        Me.mnu_AlwRdID3.Name = "mnu_AlwRdID3"
        Me.mnu_AlwRdID3.Size = New System.Drawing.Size(336, 22)
        Me.mnu_AlwRdID3.Text = "Supersede ID3-tag over filename"
        Me.mnu_AlwRdID3.ToolTipText = "Explicit the engine to ignore filenames and recognize only ID3-tags"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(333, 6)
        '
        'btnDashSpace
        '
        Me.btnDashSpace.CheckOnClick = True
        Me.btnDashSpace.Name = "btnDashSpace"
        Me.btnDashSpace.Size = New System.Drawing.Size(336, 22)
        Me.btnDashSpace.Text = "Dash is flanked with spaces (before and after)"
        Me.btnDashSpace.ToolTipText = "When auto-detection fails, manually explicit the engine to recognize seperation o" & _
    "f filename parts by a dash with spaces righ and left of the dash"
        '
        'btnDashNoSpace
        '
        Me.btnDashNoSpace.CheckOnClick = True
        Me.btnDashNoSpace.Name = "btnDashNoSpace"
        Me.btnDashNoSpace.Size = New System.Drawing.Size(336, 22)
        Me.btnDashNoSpace.Text = "Dash is not flanked with spaces"
        Me.btnDashNoSpace.ToolTipText = "When auto-detection fails, manually explicit the engine to recognize seperation o" & _
    "f filename parts by a dash without spaces righ and left of the dash"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(333, 6)
        '
        'mnuTrackClean
        '
        Me.mnuTrackClean.Name = "mnuTrackClean"
        Me.mnuTrackClean.Size = New System.Drawing.Size(336, 22)
        Me.mnuTrackClean.Text = "Remove all track-numbers"
        '
        'mnuTrackAdd
        '
        Me.mnuTrackAdd.Name = "mnuTrackAdd"
        Me.mnuTrackAdd.Size = New System.Drawing.Size(336, 22)
        Me.mnuTrackAdd.Text = "Add/replace track-numbers (incremental)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(333, 6)
        '
        'mnuSplitDirs
        '
        Me.mnuSplitDirs.Name = "mnuSplitDirs"
        Me.mnuSplitDirs.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.mnuSplitDirs.Size = New System.Drawing.Size(336, 22)
        Me.mnuSplitDirs.Text = "Split multiple discs in sub-directories"
        Me.mnuSplitDirs.ToolTipText = "This option will split one single directory with music files into CD directories " & _
    "by following a three digit track-number structure"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(333, 6)
        '
        'mnu_opt_OCR
        '
        Me.mnu_opt_OCR.Image = CType(resources.GetObject("mnu_opt_OCR.Image"), System.Drawing.Image)
        Me.mnu_opt_OCR.Name = "mnu_opt_OCR"
        Me.mnu_opt_OCR.Size = New System.Drawing.Size(336, 22)
        Me.mnu_opt_OCR.Text = "Supersede track-list from image file over filename"
        Me.mnu_opt_OCR.ToolTipText = "Match tracks with track-list in an image file (using OCR)"
        '
        'mnu_opt_clipboard
        '
        Me.mnu_opt_clipboard.Name = "mnu_opt_clipboard"
        Me.mnu_opt_clipboard.Size = New System.Drawing.Size(336, 22)
        Me.mnu_opt_clipboard.Text = "Supersede track-list from clipboard over filename"
        Me.mnu_opt_clipboard.ToolTipText = "Match tracks with track-list in clipboard (text)"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(333, 6)
        '
        'mnu_opt_lists
        '
        Me.mnu_opt_lists.Image = CType(resources.GetObject("mnu_opt_lists.Image"), System.Drawing.Image)
        Me.mnu_opt_lists.Name = "mnu_opt_lists"
        Me.mnu_opt_lists.Size = New System.Drawing.Size(336, 22)
        Me.mnu_opt_lists.Text = "Manage replace list"
        '
        'btnOPT_OTHER
        '
        Me.btnOPT_OTHER.Image = CType(resources.GetObject("btnOPT_OTHER.Image"), System.Drawing.Image)
        Me.btnOPT_OTHER.Name = "btnOPT_OTHER"
        Me.btnOPT_OTHER.Size = New System.Drawing.Size(336, 22)
        Me.btnOPT_OTHER.Text = "Other options..."
        '
        'btnAbout
        '
        Me.btnAbout.Image = CType(resources.GetObject("btnAbout.Image"), System.Drawing.Image)
        Me.btnAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(60, 22)
        Me.btnAbout.Text = "About"
        Me.btnAbout.ToolTipText = "Displays application information."
        '
        'lblReport
        '
        Me.lblReport.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.lblReport.Name = "lblReport"
        Me.lblReport.Size = New System.Drawing.Size(0, 22)
        '
        'stsMAIN
        '
        Me.stsMAIN.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.lblRenProcess, Me.prgPER})
        Me.stsMAIN.Location = New System.Drawing.Point(0, 548)
        Me.stsMAIN.Name = "stsMAIN"
        Me.stsMAIN.Size = New System.Drawing.Size(991, 22)
        Me.stsMAIN.TabIndex = 2
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(976, 17)
        Me.ToolStripStatusLabel2.Spring = True
        '
        'lblRenProcess
        '
        Me.lblRenProcess.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblRenProcess.Name = "lblRenProcess"
        Me.lblRenProcess.Size = New System.Drawing.Size(0, 17)
        '
        'prgPER
        '
        Me.prgPER.Name = "prgPER"
        Me.prgPER.Size = New System.Drawing.Size(100, 16)
        Me.prgPER.Step = 1
        Me.prgPER.Visible = False
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(10)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstMAIN)
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpDIR)
        Me.SplitContainer1.Size = New System.Drawing.Size(991, 523)
        Me.SplitContainer1.SplitterDistance = 156
        Me.SplitContainer1.TabIndex = 3
        '
        'lstMAIN
        '
        Me.lstMAIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMAIN.HideSelection = False
        Me.lstMAIN.Location = New System.Drawing.Point(0, 0)
        Me.lstMAIN.Name = "lstMAIN"
        Me.lstMAIN.Size = New System.Drawing.Size(831, 403)
        Me.lstMAIN.TabIndex = 2
        Me.lstMAIN.UseCompatibleStateImageBehavior = False
        '
        'grpDIR
        '
        Me.grpDIR.BackColor = System.Drawing.SystemColors.Window
        Me.grpDIR.Controls.Add(Me.picCOV)
        Me.grpDIR.Controls.Add(Me.txtGenre)
        Me.grpDIR.Controls.Add(Me.Label6)
        Me.grpDIR.Controls.Add(Me.txtDISC)
        Me.grpDIR.Controls.Add(Me.Label5)
        Me.grpDIR.Controls.Add(Me.lblMULTI)
        Me.grpDIR.Controls.Add(Me.Label4)
        Me.grpDIR.Controls.Add(Me.txtYear)
        Me.grpDIR.Controls.Add(Me.Label3)
        Me.grpDIR.Controls.Add(Me.txtTitle)
        Me.grpDIR.Controls.Add(Me.Label2)
        Me.grpDIR.Controls.Add(Me.txtArtist)
        Me.grpDIR.Controls.Add(Me.Label1)
        Me.grpDIR.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpDIR.Location = New System.Drawing.Point(0, 403)
        Me.grpDIR.MinimumSize = New System.Drawing.Size(650, 120)
        Me.grpDIR.Name = "grpDIR"
        Me.grpDIR.Size = New System.Drawing.Size(831, 120)
        Me.grpDIR.TabIndex = 1
        Me.grpDIR.TabStop = False
        '
        'picCOV
        '
        Me.picCOV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picCOV.Location = New System.Drawing.Point(728, 17)
        Me.picCOV.Name = "picCOV"
        Me.picCOV.Size = New System.Drawing.Size(91, 91)
        Me.picCOV.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picCOV.TabIndex = 12
        Me.picCOV.TabStop = False
        '
        'txtGenre
        '
        Me.txtGenre.Location = New System.Drawing.Point(330, 69)
        Me.txtGenre.MaxLength = 30
        Me.txtGenre.Name = "txtGenre"
        Me.txtGenre.Size = New System.Drawing.Size(112, 20)
        Me.txtGenre.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(288, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Genre:"
        '
        'txtDISC
        '
        Me.txtDISC.Location = New System.Drawing.Point(224, 69)
        Me.txtDISC.MaxLength = 2
        Me.txtDISC.Name = "txtDISC"
        Me.txtDISC.Size = New System.Drawing.Size(58, 20)
        Me.txtDISC.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(147, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Disc number:"
        '
        'lblMULTI
        '
        Me.lblMULTI.AutoSize = True
        Me.lblMULTI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMULTI.Location = New System.Drawing.Point(111, 95)
        Me.lblMULTI.Name = "lblMULTI"
        Me.lblMULTI.Size = New System.Drawing.Size(81, 13)
        Me.lblMULTI.TabIndex = 7
        Me.lblMULTI.Text = "Not detected"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Multiple disc album:"
        '
        'txtYear
        '
        Me.txtYear.Location = New System.Drawing.Point(83, 69)
        Me.txtYear.MaxLength = 4
        Me.txtYear.Name = "txtYear"
        Me.txtYear.Size = New System.Drawing.Size(58, 20)
        Me.txtYear.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Album year:"
        '
        'txtTitle
        '
        Me.txtTitle.Location = New System.Drawing.Point(83, 43)
        Me.txtTitle.MaxLength = 150
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(540, 20)
        Me.txtTitle.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Album title:"
        '
        'txtArtist
        '
        Me.txtArtist.Location = New System.Drawing.Point(83, 17)
        Me.txtArtist.MaxLength = 150
        Me.txtArtist.Name = "txtArtist"
        Me.txtArtist.Size = New System.Drawing.Size(540, 20)
        Me.txtArtist.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Album artist:"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_ctx_ID3fillmis, Me.mnu_ctx_ID3fill, Me.ToolStripSeparator6, Me.mnu_xtx_toggle, Me.mnu_ctx_edit, Me.ToolStripSeparator7, Me.mnu_ctx_play, Me.ToolStripSeparator10, Me.mnu_ctx_del, Me.ToolStripSeparator9, Me.mnu_ctx_fileprop, Me.mnu_ctx_inet})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(330, 226)
        '
        'mnu_ctx_ID3fillmis
        '
        Me.mnu_ctx_ID3fillmis.Name = "mnu_ctx_ID3fillmis"
        Me.mnu_ctx_ID3fillmis.Size = New System.Drawing.Size(329, 22)
        Me.mnu_ctx_ID3fillmis.Text = "Fill empty fields from selected file using ID3-tag"
        '
        'mnu_ctx_ID3fill
        '
        Me.mnu_ctx_ID3fill.Name = "mnu_ctx_ID3fill"
        Me.mnu_ctx_ID3fill.Size = New System.Drawing.Size(329, 22)
        Me.mnu_ctx_ID3fill.Text = "Replace all fields from selected file using ID3-tag"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(326, 6)
        '
        'mnu_xtx_toggle
        '
        Me.mnu_xtx_toggle.Image = CType(resources.GetObject("mnu_xtx_toggle.Image"), System.Drawing.Image)
        Me.mnu_xtx_toggle.Name = "mnu_xtx_toggle"
        Me.mnu_xtx_toggle.Size = New System.Drawing.Size(329, 22)
        Me.mnu_xtx_toggle.Text = "Toggle between artist and title"
        '
        'mnu_ctx_edit
        '
        Me.mnu_ctx_edit.Image = CType(resources.GetObject("mnu_ctx_edit.Image"), System.Drawing.Image)
        Me.mnu_ctx_edit.Name = "mnu_ctx_edit"
        Me.mnu_ctx_edit.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnu_ctx_edit.Size = New System.Drawing.Size(329, 22)
        Me.mnu_ctx_edit.Text = "Edit file"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(326, 6)
        '
        'mnu_ctx_play
        '
        Me.mnu_ctx_play.Name = "mnu_ctx_play"
        Me.mnu_ctx_play.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.mnu_ctx_play.Size = New System.Drawing.Size(329, 22)
        Me.mnu_ctx_play.Text = "Play file"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(326, 6)
        '
        'mnu_ctx_del
        '
        Me.mnu_ctx_del.Name = "mnu_ctx_del"
        Me.mnu_ctx_del.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnu_ctx_del.Size = New System.Drawing.Size(329, 22)
        Me.mnu_ctx_del.Text = "Delete file"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(326, 6)
        '
        'mnu_ctx_fileprop
        '
        Me.mnu_ctx_fileprop.Image = CType(resources.GetObject("mnu_ctx_fileprop.Image"), System.Drawing.Image)
        Me.mnu_ctx_fileprop.Name = "mnu_ctx_fileprop"
        Me.mnu_ctx_fileprop.Size = New System.Drawing.Size(329, 22)
        Me.mnu_ctx_fileprop.Text = "View file properties/edit ID3-tag"
        '
        'mnu_ctx_inet
        '
        Me.mnu_ctx_inet.Name = "mnu_ctx_inet"
        Me.mnu_ctx_inet.Size = New System.Drawing.Size(329, 22)
        Me.mnu_ctx_inet.Text = "Search this file on the internet"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "1343891196_accept.ico")
        Me.ImageList1.Images.SetKeyName(1, "1343896521_cross.ico")
        Me.ImageList1.Images.SetKeyName(2, "1342950902_Rename.ico")
        '
        'Timer1
        '
        '
        'ctx_mnu_picCOV
        '
        Me.ctx_mnu_picCOV.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctx_mnu_OthFls})
        Me.ctx_mnu_picCOV.Name = "ctx_mnu_picCOV"
        Me.ctx_mnu_picCOV.Size = New System.Drawing.Size(251, 31)
        '
        'ctx_mnu_OthFls
        '
        Me.ctx_mnu_OthFls.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ctx_mnu_OthFls.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ctx_mnu_OthFls.MaxDropDownItems = 2
        Me.ctx_mnu_OthFls.Name = "ctx_mnu_OthFls"
        Me.ctx_mnu_OthFls.Size = New System.Drawing.Size(190, 23)
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(991, 570)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.stsMAIN)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MP3 Reverse Entropy"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.stsMAIN.ResumeLayout(False)
        Me.stsMAIN.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.grpDIR.ResumeLayout(False)
        Me.grpDIR.PerformLayout()
        CType(Me.picCOV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ctx_mnu_picCOV.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
