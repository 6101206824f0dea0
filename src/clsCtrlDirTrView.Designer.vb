Partial Class clsCtrlDirTrView
	Inherits System.Windows.Forms.TreeView

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents ilImages As System.Windows.Forms.ImageList
	Friend WithEvents cMenu As System.Windows.Forms.ContextMenu
	Friend WithEvents miRefresh As System.Windows.Forms.MenuItem
	Friend WithEvents miDelete As System.Windows.Forms.MenuItem
	Friend WithEvents miRename As System.Windows.Forms.MenuItem
	Friend WithEvents miSplitDir As System.Windows.Forms.MenuItem
	Friend WithEvents miSep As System.Windows.Forms.MenuItem
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(clsCtrlDirTrView))
		Me.ilImages = New System.Windows.Forms.ImageList(Me.components)
		Me.cMenu = New System.Windows.Forms.ContextMenu
		Me.miRefresh = New System.Windows.Forms.MenuItem
		Me.miSep = New System.Windows.Forms.MenuItem
		Me.miDelete = New System.Windows.Forms.MenuItem
		Me.miRename = New System.Windows.Forms.MenuItem
		Me.miSplitDir = New System.Windows.Forms.MenuItem
		Me.SuspendLayout()
		'
		'ilImages
		'
		Me.ilImages.ImageStream = CType(resources.GetObject("ilImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ilImages.TransparentColor = System.Drawing.Color.Transparent
		Me.ilImages.Images.SetKeyName(0, "")
		Me.ilImages.Images.SetKeyName(1, "")
		Me.ilImages.Images.SetKeyName(2, "")
		Me.ilImages.Images.SetKeyName(3, "")
		Me.ilImages.Images.SetKeyName(4, "")
		Me.ilImages.Images.SetKeyName(5, "")
		Me.ilImages.Images.SetKeyName(6, "")
		Me.ilImages.Images.SetKeyName(7, "")
		Me.ilImages.Images.SetKeyName(8, "")
		Me.ilImages.Images.SetKeyName(9, "")
		Me.ilImages.Images.SetKeyName(10, "")
		Me.ilImages.Images.SetKeyName(11, "")
		Me.ilImages.Images.SetKeyName(12, "")
		'
		'cMenu
		'
		Me.cMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miRefresh, Me.miSep, Me.miDelete, Me.miRename, Me.miSplitDir})
		'
		'miRefresh
		'
		Me.miRefresh.Index = 0
		Me.miRefresh.Shortcut = System.Windows.Forms.Shortcut.F5
		Me.miRefresh.Text = "&Refresh"
		'
		'miSep
		'
		Me.miSep.Index = 1
		Me.miSep.Text = "-"
		'
		'miDelete
		'
		Me.miDelete.Index = 2
		Me.miDelete.Shortcut = System.Windows.Forms.Shortcut.Del
		Me.miDelete.Text = "Delete"
		'
		'miRename
		'
		Me.miRename.Index = 3
		Me.miRename.Shortcut = System.Windows.Forms.Shortcut.F2
		Me.miRename.Text = "Rename"
		'
		'miSplitDir
		'
		Me.miSplitDir.Index = 4
		Me.miSplitDir.Shortcut = System.Windows.Forms.Shortcut.F10
		Me.miSplitDir.Text = "Split multiple discs in sub-directories"
		'
		'clsCtrlDirTrView
		'
		Me.LabelEdit = True
		Me.ResumeLayout(False)

	End Sub

End Class
