' A TreeView control that shows a Desktop root, the Desktop's own folders and a My Computer node
' holding the logical drives, and reads each folder's children from disk only when that folder is
' first expanded. initDirectoryStructure and LoadDrives build the top levels and put a "*"
' placeholder child under each folder and drive so it shows as expandable; OnBeforeExpand swaps
' the placeholder for the real subfolders, plus files when ShowFiles is set. Folder and drive
' nodes keep their full path in Tag, which selection copies to _currentpath and reports through
' DirectoryPathChanged. FindNode, RenameNodeRefresh and DeleteNodeRefresh walk down from the drive
' nodes by expanding each level, so LoadDrives must have run first. The menu's delete, rename and
' split items do no work here and are only raised as events for the host.
Imports System.Runtime.InteropServices

<System.ComponentModel.ToolboxItem(True), System.ComponentModel.DefaultEvent("DirectoryPathChanged"), System.ComponentModel.DefaultProperty("SelectedPath")> _
Partial Public Class clsCtrlDirTrView

	' Enumeration declarations
	Private Enum DriveType
		''' <summary>
		''' The values line up with System.IO.DriveType (Unknown 0 through Ram 6), which is why
		''' LoadDrives can store a DriveInfo.DriveType straight into this enum.
		''' </summary>
		Unknown = 0
		NoRoot = 1
		Removeable = 2
		Fixed = 3
		Remote = 4
		Cdrom = 5
		Ramdisk = 6
	End Enum
	''' <summary>
	''' Used as image indices into ilImages, so the order here has to match the order of the images
	''' in that list.
	''' </summary>
	Private Enum IconIndex
		FolderClosed
		FolderOpen
		FixedDrive
		Desktop
		MyComputer
		MyNetworkPlaces
		Floppy
		Removable
		CDRom
		Remote
		MyDocuments
		ErrorDisk
		RamDisk
	End Enum

	<DllImport("kernel32", EntryPoint:="GetDriveType")> _
	Private Shared Function GetDriveType(ByVal Drive As String) As Integer
	End Function

	' Events declaration
	Public Event DirectoryPathChanged(ByVal sender As Object, ByVal Path As String)
	Private Event AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
	Private Event AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
	Private Event BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
	Public Event miDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
	Public Event miRename_Click(ByVal sender As Object, ByVal e As System.EventArgs)
	Public Event miSplitDir_Click(ByVal sender As Object, ByVal e As System.EventArgs)

	' Constants declarations
	Private Const DUMMY_NODE As String = "*"

	' Variables declarations
	Private _showfiles As Boolean
	''' <summary>
	''' Filter passed to Directory.GetFiles; it has an effect only while ShowFiles is True.
	''' </summary>
	Private _spattern As String = "*.*"
	''' <summary>
	''' Set from the node's Tag on every selection; SelectedPath also resyncs it from the current
	''' node before returning it.
	''' </summary>
	Private _currentpath As String
	''' <summary>
	''' Root node rebuilt by initDirectoryStructure; its Tag is the desktop folder path.
	''' </summary>
	Private _Desktop As System.Windows.Forms.TreeNode
	''' <summary>
	''' Parent of the drive nodes and the starting point of every path search; it is Nothing until
	''' LoadDrives has built the tree, so FindNode and the refresh methods need LoadDrives to run
	''' first.
	''' </summary>
	Private _MyComputer As System.Windows.Forms.TreeNode
	Private _MyNetworkPlaces As System.Windows.Forms.TreeNode
	Private n_selected As System.Windows.Forms.TreeNode

	' Public properties accessible from code only
	<System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Shadows ReadOnly Property ImageList() As System.Windows.Forms.ImageList
		Get
			Return MyBase.ImageList
		End Get
	End Property

	''' <summary>
	''' Like the other Shadows ReadOnly properties here, this hides the base setter from code typed
	''' as this class and from the designer, while reads still pass through to the TreeView.
	''' </summary>
	<System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Shadows ReadOnly Property ContextMenu() As System.Windows.Forms.ContextMenu
		Get
			Return MyBase.ContextMenu
		End Get
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Shadows ReadOnly Property Nodes() As System.Windows.Forms.TreeNodeCollection
		Get
			Return MyBase.Nodes
		End Get
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Shadows ReadOnly Property PathSeparator() As String
		Get
			Return MyBase.PathSeparator
		End Get
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Shadows ReadOnly Property Text() As String
		Get
			Return MyBase.Text
		End Get
	End Property

	' Public properties accessible from property page
	<System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Shadows ReadOnly Property CheckBoxes() As Boolean
		Get
			' Reports False whatever the base control holds.
			Return False
		End Get
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Shadows ReadOnly Property FullRowSelect() As Boolean
		Get
			Return MyBase.FullRowSelect
		End Get
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Shadows ReadOnly Property Scrollable() As Boolean
		Get
			Return MyBase.Scrollable
		End Get
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Shadows ReadOnly Property ShowLines() As Boolean
		Get
			Return MyBase.ShowLines
		End Get
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Shadows ReadOnly Property ShowRootLines() As Boolean
		Get
			Return MyBase.ShowRootLines
		End Get
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Shadows ReadOnly Property ShowPlusMinus() As Boolean
		Get
			Return MyBase.ShowPlusMinus
		End Get
	End Property

	<System.ComponentModel.Browsable(False), System.ComponentModel.Bindable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Public Shadows ReadOnly Property Sorted() As Boolean
		Get
			Return MyBase.Sorted
		End Get
	End Property

	Public Property ShowFiles() As Boolean
		Get
			Return _showfiles
		End Get
		Set(ByVal Value As Boolean)
			_showfiles = Value
		End Set
	End Property

	Public Property SearchPattern() As String
		Get
			Return _spattern
		End Get
		Set(ByVal Value As String)
			_spattern = Value
		End Set
	End Property

	Public ReadOnly Property SelectedPath() As String
		Get
			' Reloads _currentpath from the selected node's Tag when they differ, then doubled
			' backslashes are collapsed, so a Tag of "C:\\Temp" is returned as "C:\Temp".
			If SelectedNode IsNot Nothing AndAlso SelectedNode.Tag <> _currentpath Then _currentpath = SelectedNode.Tag
			Return Replace(_currentpath, "\\", "\")
		End Get
	End Property

	Public Sub New()
		MyBase.New()
		InitializeComponent()
		_showfiles = False
		' FolderClosed is the default for nodes given no image index.
		MyBase.ImageList = ilImages
		MyBase.ImageIndex = IconIndex.FolderClosed
		MyBase.SelectedImageIndex = IconIndex.FolderClosed
	End Sub

	' Private methods
	<System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Protected Overrides Sub OnBeforeExpand(ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
		' Only folder icons are swapped, so drive, Desktop and My Computer icons stay as they are
		' when expanded.
		If e.Node.ImageIndex = IconIndex.FolderClosed Then
			e.Node.ImageIndex = IconIndex.FolderOpen
			e.Node.SelectedImageIndex = IconIndex.FolderOpen
		End If

		' Changing SelectedNode makes the TreeView raise AfterSelect, so expanding a node also
		' selects it and fires DirectoryPathChanged; FindNode relies on this to leave its target
		' selected.
		SelectedNode = e.Node
		' My Computer has an empty Tag; its drive children come from LoadDrives, not from disk
		' here.
		If e.Node.Tag = "" Then
			Exit Sub
		Else
			' Only a node whose first child is the placeholder is read from disk, so a node that
			' is already loaded, including Desktop whose first child is My Computer, is not
			' reloaded.
			If Not e.Node.Nodes.Item(0).Text = DUMMY_NODE Then
				Exit Sub
			End If
		End If

		' Removes the placeholder before the real children are added.
		e.Node.Nodes.Clear()
		Try
			Dim node As System.Windows.Forms.TreeNode
			Dim path As String = e.Node.Tag
			Dim i As Integer
			Dim foundIdx As Integer

			' The trailing backslash lets Mid(..., path.Length + 1) strip the parent prefix: with
			' path "C:\Temp\" (8 characters), a returned "C:\Temp\Sub" gives "Sub" from position
			' 9.
			If Not path.EndsWith("\") Then
				path = path & "\"
			End If

			' Add subdirectories
			Dim dirs As String() = Array.ConvertAll(System.IO.Directory.GetDirectories(path), AddressOf DoRetWinPath)
			' Sorted so subfolders appear in alphabetical order; the files added below are not
			' sorted.
			Array.Sort(dirs)
			Dim dirEnum As IEnumerator = dirs.GetEnumerator()
			Cursor = Cursors.WaitCursor
			While dirEnum.MoveNext()
				' Each new folder gets the placeholder rather than its real children, so a deep
				' folder costs nothing until it is opened.
				node = New System.Windows.Forms.TreeNode(Replace(Mid(dirEnum.Current, path.Length + 1), "\", ""), IconIndex.FolderClosed, IconIndex.FolderClosed)
				node.Tag = dirEnum.Current
				e.Node.Nodes.Add(node)
				node.Nodes.Add(DUMMY_NODE)
			End While
			' A folder with no subfolders goes back to the closed icon; this check runs before any
			' files are added.
			If e.Node.Nodes.Count = 0 Then
				e.Node.ImageIndex = IconIndex.FolderClosed
				e.Node.SelectedImageIndex = IconIndex.FolderClosed
			End If

			' Add files
			If _showfiles Then
				' Files come after all folders at a level and get no Tag, which is why the refresh
				' methods can read Tag on the folders before they reach a file.
				Dim filesEnum As IEnumerator = Array.ConvertAll(System.IO.Directory.GetFiles(path, _spattern), AddressOf DoRetWinPath).GetEnumerator()
				While filesEnum.MoveNext()
					Dim icon As New DefaultIcon
					icon.ProgramsPath = "default.ico"
					Dim fname As String = Replace(Mid(filesEnum.Current, path.Length + 1), "\", "")
					' The text after the last dot is passed to GetIcon: "a.txt" gives InStrRev 2
					' and "txt"; a name with no dot gives InStrRev 0, so the whole name is passed.
					Dim ic As Drawing.Icon = icon.GetIcon(Mid(fname, InStrRev(fname, "." & "") + 1))
					With ilImages.Images
						For i = 0 To .Count - 1
							If .Item(i).Equals(ic) Then
								foundIdx = i
							End If
						Next
						If i = .Count Then
							'This is a new icon, add it to the ImageList
							ilImages.Images.Add(ic)
						End If
					End With

					node = New System.Windows.Forms.TreeNode(fname, i, i)
					e.Node.Nodes.Add(node)
				End While
			End If

		Catch ex As Exception
			' On any failure, such as a folder that cannot be read, the partly filled children are
			' dropped and the icon closes again.
			e.Node.Nodes.Clear()
			If e.Node.ImageIndex = IconIndex.FolderOpen Then
				e.Node.ImageIndex = IconIndex.FolderClosed
				e.Node.SelectedImageIndex = IconIndex.FolderClosed
			End If
		Finally
			' Runs on both paths, so the wait cursor never stays after an error.
			Cursor = Cursors.Default
		End Try
	End Sub
	<System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Protected Overrides Sub OnAfterSelect(ByVal e As System.Windows.Forms.TreeViewEventArgs)
		' The Tag is stored as is; SelectedPath collapses doubled backslashes only when read. The
		' base method is not called, so the TreeView's own AfterSelect event is not raised to
		' outside handlers.
		_currentpath = e.Node.Tag
		RaiseEvent DirectoryPathChanged(Me, _currentpath)
	End Sub
	<System.ComponentModel.Browsable(False), System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)> _
	Protected Overrides Sub OnBeforeCollapse(ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
		' Children stay in place on collapse, so reopening the node shows them again without
		' reading the disk.
		If e.Node.ImageIndex = IconIndex.FolderOpen Then
			e.Node.ImageIndex = IconIndex.FolderClosed
			e.Node.SelectedImageIndex = IconIndex.FolderClosed
		End If
		SelectedNode = e.Node
	End Sub
	Public Sub LoadDrives()
		' Clears and rebuilds the whole tree, so any expansion and selection made before are lost;
		' callers such as miRefresh_Click restore the path afterwards with FindNode.
		initDirectoryStructure(False)

		' Drive roots come back as strings like "C:\".
		Dim dirs As String() = System.IO.Directory.GetLogicalDrives()
		Dim iconIdx As IconIndex
		Dim dirEnum As IEnumerator = dirs.GetEnumerator()
		Dim newNode As System.Windows.Forms.TreeNode
		_MyComputer.Nodes.Clear()
		While dirEnum.MoveNext()

			Dim drvType As DriveType = New System.IO.DriveInfo(dirEnum.Current).DriveType

			' Unknown has no case, so such a drive keeps the previous drive's icon, or
			' FolderClosed (0) when it is the first drive listed.
			Select Case drvType
				Case DriveType.Cdrom
					iconIdx = IconIndex.CDRom

				Case DriveType.Fixed
					' Drives A: and B: are shown with the floppy icon even when reported as fixed.
					If dirEnum.Current.ToString.StartsWith("A:") Or dirEnum.Current.ToString.StartsWith("B:") Then
						iconIdx = IconIndex.Floppy
					Else
						iconIdx = IconIndex.FixedDrive
					End If

				Case DriveType.Ramdisk
					iconIdx = IconIndex.RamDisk

				Case DriveType.Remote
					iconIdx = IconIndex.Remote

				Case DriveType.Removeable
					If dirEnum.Current.ToString.StartsWith("A:") Or dirEnum.Current.ToString.StartsWith("B:") Then
						iconIdx = IconIndex.Floppy
					Else
						iconIdx = IconIndex.Removable
					End If

				Case DriveType.NoRoot
					iconIdx = IconIndex.Removable
			End Select

			' The text drops the backslash, so "C:\" is shown as "C:". FindNode matches its first
			' path element against the Tag without its backslash.
			newNode = New System.Windows.Forms.TreeNode(Replace(dirEnum.Current, "\", ""), iconIdx, iconIdx)
			' The Tag keeps the backslash ("C:\"), unlike the text.
			newNode.Tag = DoRetWinPath(Replace(dirEnum.Current, "\\", "\"))
			_MyComputer.Nodes.Add(newNode)
			' Placeholder child so the drive shows as expandable and is read on first expand.
			newNode.Nodes.Add(DUMMY_NODE)
		End While
	End Sub
	Private Sub clsCtrlDirTrView_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
		' Only a right-button release opens the menu.
		If e.Button = MouseButtons.Right Then
			Dim n As TreeNode

			n = GetNodeAt(e.X, e.Y)
			If n Is Nothing Then Exit Sub
			' The menu opens only on nodes showing a closed folder, open folder or fixed drive
			' icon; file nodes, Desktop, My Computer and other drive types are skipped.
			If n.ImageIndex <> IconIndex.FolderClosed And n.ImageIndex <> IconIndex.FolderOpen And n.ImageIndex <> IconIndex.FixedDrive Then Exit Sub
			' The delete, rename and split items appear only when the clicked node has the
			' selected node's path, so those events always act on SelectedPath.
			If n.Tag = SelectedNode.Tag Then
				Me.miDelete.Visible = True
				Me.miRename.Visible = True
				Me.miSplitDir.Visible = True
				Me.miSep.Visible = True
				cMenu.Show(Me, PointToClient(Cursor.Position))
			Else
				Me.miDelete.Visible = False
				Me.miRename.Visible = False
				Me.miSplitDir.Visible = False
				Me.miSep.Visible = False
				cMenu.Show(Me, New Point(e.X, e.Y))
			End If
		End If

	End Sub

	Public Shared Function GetSpecialFolder(ByVal folder As Environment.SpecialFolder) As String
		' Shared, so it can be called without an instance; the folder path is passed through
		' DoRetWinPath before it is returned.
		Return DoRetWinPath(System.Environment.GetFolderPath(folder))
	End Function
	Private Sub initDirectoryStructure(ByVal mydocs As Boolean)

		' Drops every node, including any loaded folders.
		Nodes.Clear()

		' Initialize tree top-level nodes
		_Desktop = New System.Windows.Forms.TreeNode("Desktop")
		' Desktop's subfolders are added eagerly below and it gets no placeholder; My Computer is
		' its first child, so OnBeforeExpand never rereads it.
		_Desktop.Tag = GetSpecialFolder(Environment.SpecialFolder.DesktopDirectory)
		_Desktop.ImageIndex = IconIndex.Desktop
		_Desktop.SelectedImageIndex = IconIndex.Desktop
		Nodes.Add(_Desktop)

		_MyComputer = New System.Windows.Forms.TreeNode("My Computer")
		' The empty Tag makes OnBeforeExpand skip disk access for this node.
		_MyComputer.Tag = ""
		_MyComputer.ImageIndex = IconIndex.MyComputer
		_MyComputer.SelectedImageIndex = IconIndex.MyComputer
		_Desktop.Nodes.Add(_MyComputer)

		Dim dirs As String() = Array.ConvertAll(System.IO.Directory.GetDirectories(_Desktop.Tag), AddressOf DoRetWinPath)
		Dim dirEnum As IEnumerator = dirs.GetEnumerator()
		While dirEnum.MoveNext()
			' The node text is the part after the last backslash, so "C:\Users\x\Desktop\Work"
			' shows as "Work".
			Dim directory As String = Mid(dirEnum.Current, InStrRev(dirEnum.Current, "\") + 1)

			' Append node with first level sub-directories
			Dim newSubNode As New System.Windows.Forms.TreeNode(directory, IconIndex.FolderClosed, IconIndex.FolderClosed)
			newSubNode.Tag = dirEnum.Current
			' Placeholder so each Desktop folder loads its own children on first expand.
			newSubNode.Nodes.Add(New System.Windows.Forms.TreeNode(DUMMY_NODE))
			_Desktop.Nodes.Add(newSubNode)
		End While

	End Sub
	Public Function FindNode(ByVal path As String) As System.Windows.Forms.TreeNode
		Dim i As Integer
		' The first element must equal a drive node's Tag without its backslash, such as "C:". Only drives under My
		' Computer are searched, not Desktop folders.
		Dim pathElements As String() = Split(path, PathSeparator)
		Dim reNode As System.Windows.Forms.TreeNode
		Dim parNode As System.Windows.Forms.TreeNode = Nothing
		Dim fnode As System.Windows.Forms.TreeNode = Nothing
		For Each fnode In _MyComputer.Nodes
			' A drive Tag of "C:\" becomes "C:" for the comparison.
			If pathElements(0) = Replace(fnode.Tag, "\", "") Then
				parNode = fnode
				Exit For
			End If
		Next
		If parNode Is Nothing Then
			Return Nothing
		End If
		reNode = parNode
		' fnode still holds the matched drive because the loop exited on it; expanding it runs
		' OnBeforeExpand, which loads its folders so the next level can be matched by Text.
		fnode.Expand()
		For i = 1 To pathElements.Length - 1
			' A level with no folder of that name leaves reNode Nothing, and Nothing is returned.
			parNode = reNode
			reNode = Nothing
			For Each fnode In parNode.Nodes
				' Matching is by displayed Text, which is exact and case-sensitive, so a trailing
				' separator leaves an empty last element that matches no node and Nothing is
				' returned.
				If fnode.Text = pathElements(i) Then
					reNode = fnode
					' Each expand also selects the node, so the found node ends up selected and
					' DirectoryPathChanged fires for it.
					fnode.Expand()
					Exit For
				End If
			Next
			If reNode Is Nothing Then
				Return Nothing
			End If
		Next
		Return reNode
	End Function
	Public Function RenameNodeRefresh(ByVal strOldPath As String, ByVal strNewPath As String) As System.Windows.Forms.TreeNode
		Dim i As Integer
		' Same walk as FindNode, but a level with no match leaves reNode at the last matched node
		' and the search goes on from there.
		Dim pathElements As String() = Split(strOldPath, PathSeparator)
		Dim reNode As System.Windows.Forms.TreeNode
		Dim parNode As System.Windows.Forms.TreeNode = Nothing
		Dim fnode As System.Windows.Forms.TreeNode = Nothing
		Dim sNode As System.Windows.Forms.TreeNode
		Dim sPath As String
		Dim sSubPaths As String()

		Try
			For Each fnode In _MyComputer.Nodes
				If pathElements(0) = Replace(fnode.Tag, "\", "") Then
					parNode = fnode
					Exit For
				End If
			Next
			If parNode Is Nothing Then
				Return (Nothing)
			End If
			fnode.Expand()
			reNode = parNode
			' Indexes the same elements as pathElements when PathSeparator is "\".
			sSubPaths = strOldPath.Split("\"c)
			For i = 1 To pathElements.Length - 1
				For Each fnode In reNode.Nodes
					' The Tag is read before the Text test; folders are added before files, so the
					' folder being looked for is reached before any Tag-less file node.
					sPath = fnode.Tag
					sPath = sPath.Replace("\\", "\")
					If fnode.Text = sSubPaths(i) Then
						reNode = fnode
						If i <> pathElements.Length - 1 Then
							fnode.Expand()
							' The rest of this level may be file nodes, which have no Tag.
							Exit For
						Else
							' Tags are rewritten only when the node's Tag, with doubled
							' backslashes collapsed, already equals strNewPath; otherwise the node
							' is left as it is and returned.
							If sPath = strNewPath Then
								' A node with no children has its own Tag rewritten; otherwise
								' each child's Tag that is set has the old path replaced by the
								' new one.
								If fnode.Nodes.Count = 0 Then
									sPath = fnode.Tag
									fnode.Tag = sPath.Replace(strOldPath, strNewPath)
								Else
									For Each sNode In fnode.Nodes
										If sNode.Tag IsNot Nothing Then
											sPath = sNode.Tag
											sNode.Tag = sPath.Replace(strOldPath, strNewPath)
										End If
									Next
								End If
							Else
								Exit For
							End If
							Exit For
						End If
					End If
				Next
				If reNode Is Nothing Then
					Return Nothing
				End If
			Next
			Return reNode
		Catch ex As Exception
			' Any exception is shown in a message box naming its source and this method, and
			' Nothing is returned.
			MessageBox.Show(ex.Message & ControlChars.CrLf & ControlChars.CrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", _
			System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, _
			  MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return Nothing
		End Try
	End Function
	Public Function DeleteNodeRefresh(ByVal strPath As String) As System.Windows.Forms.TreeNode
		Dim i As Integer
		Dim pathElements As String() = Split(strPath, PathSeparator)
		Dim reNode As System.Windows.Forms.TreeNode
		Dim parNode As System.Windows.Forms.TreeNode = Nothing
		Dim fnode As System.Windows.Forms.TreeNode = Nothing
		Dim sPath As String
		Dim sSubPaths As String()

		Try
			For Each fnode In _MyComputer.Nodes
				If pathElements(0) = Replace(fnode.Tag, "\", "") Then
					parNode = fnode
					Exit For
				End If
			Next
			If parNode Is Nothing Then
				Return (Nothing)
			End If
			fnode.Expand()
			reNode = parNode
			sSubPaths = strPath.Split("\"c)
			For i = 1 To pathElements.Length - 1
				For Each fnode In reNode.Nodes
					sPath = fnode.Tag
					sPath = sPath.Replace("\\", "\")
					If fnode.Text = sSubPaths(i) Then
						reNode = fnode
						' Levels before the last are expanded so their folders get loaded from
						' disk and can be matched.
						If i <> pathElements.Length - 1 Then
							fnode.Expand()
							' The rest of this level may be file nodes, which have no Tag.
							Exit For
						Else
							' The node is removed only when its Tag matches strPath exactly after
							' doubled backslashes are collapsed.
							If sPath = strPath Then
								fnode.Nodes.Clear()
								' The removed node is still held in reNode and is what the method
								' returns, now detached from the tree.
								fnode.Remove()
							Else
								Exit For
							End If
							Exit For
						End If
					End If
				Next
				If reNode Is Nothing Then
					Return (Nothing)
				End If
			Next
			Return reNode
		Catch ex As Exception
			MessageBox.Show(ex.Message & ControlChars.CrLf & ControlChars.CrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", _
			System.Reflection.MethodBase.GetCurrentMethod().DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, _
			  MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return (Nothing)
		End Try
	End Function
	Public Sub NewDirRefresh(ByVal ParentDirectory As String)
		Dim diArray As String()
		Dim strDirPath As String
		Dim sfnode As System.Windows.Forms.TreeNode
		' FindNode expands and selects the parent; an unknown parent path ends the method with no
		' change.
		Dim TmpNode As System.Windows.Forms.TreeNode = FindNode(ParentDirectory)
		Dim strNewDir As String = ""

		If TmpNode Is Nothing Then Exit Sub

		If System.IO.Directory.Exists(ParentDirectory) Then
			diArray = Nothing

			' A node with the placeholder is added for every subfolder found, alongside any
			' children the parent already shows.
			For Each strDirPath In Array.ConvertAll(System.IO.Directory.GetDirectories(ParentDirectory), AddressOf DoRetWinPath)
				diArray = strDirPath.Split("\"c)
				sfnode = New System.Windows.Forms.TreeNode(diArray(diArray.GetUpperBound(0)), IconIndex.FolderClosed, IconIndex.FolderClosed)
				sfnode.Tag = ParentDirectory & "\" & diArray(diArray.GetUpperBound(0))
				sfnode.Nodes.Add(DUMMY_NODE)
				TmpNode.Nodes.Add(sfnode)

				' Keeps the name of the first folder listed.
				If strNewDir = "" Then strNewDir = diArray(diArray.GetUpperBound(0))
			Next

			' Rebuilds the tree from the drives, so the display afterwards comes from what
			' FindNode reads from disk.
			LoadDrives()

			' diArray is set only if the parent has at least one subfolder; FindNode then expands
			' the path down to that folder and leaves it selected.
			If Not diArray Is Nothing Then
				'Mark the new directory
				FindNode(ParentDirectory & "\" & strNewDir)
			End If
		End If
	End Sub
	Private Sub miRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miRefresh.Click
		Dim spath As String

		' Read before LoadDrives clears the tree and its selection, then FindNode expands back
		' down to it.
		spath = SelectedPath
		LoadDrives()
		FindNode(spath)
	End Sub

	Private Sub miDelete_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles miDelete.Click
		' These items only pass the click on as public events; the host does the delete, rename or
		' split and can then call the refresh methods.
		RaiseEvent miDelete_Click(sender, e)
	End Sub

	Private Sub miRename_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles miRename.Click
		RaiseEvent miRename_Click(sender, e)
	End Sub

	Private Sub miSplitDir_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles miSplitDir.Click
		RaiseEvent miSplitDir_Click(sender, e)
	End Sub

	Private Sub cMenu_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles cMenu.Popup

	End Sub
End Class
