' Restores and saves the main form's state, and handles its keyboard shortcuts and its folder and
' file actions. On load, window geometry and options are read from My.Settings into the form and
' strucGnOptObj, the list columns are rebuilt in their saved order, and the supported extensions
' and replace list are set up. The tree then reopens the saved folder or its nearest existing
' parent. On closing, the same settings are written back, including two compact digit strings that
' LoadLstColumns and LoadAppOptions parse, so the layouts on both sides must stay in step. Key
' presses on the form are routed to rename, delete, replace, refresh, rename-files and quit
' actions, some depending on which control has focus.
Imports System.Diagnostics.FileVersionInfo
Imports System.IO
Imports UltraID3Lib
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " AppSetting XML "

    ''' <summary>
    ''' Persists window layout, start folder, genre, column order and option flags to My.Settings,
    ''' while the replace list goes to its own XML file.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Location and size are stored only from the Normal state, so maximized or minimized
        ' bounds never overwrite the restore bounds that LoadWindowPosition reapplies.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.WindowLocation = Me.Location
            My.Settings.WindowSize = Me.Size
        End If

        My.Settings.WindowSplitterDistance = Me.SplitContainer1.SplitterDistance
        ' WindowState is stored whatever it is, but LoadWindowPosition only acts on it when it
        ' equals Maximized.
        My.Settings.WindowState = Me.WindowState

        ' Without a selection the previous StartPath is kept rather than cleared.
        If dirTrView.SelectedPath IsNot Nothing Then
            My.Settings.StartPath = dirTrView.SelectedPath
        End If

        ' The genre box is only remembered when this option is on, and LoadAppOptions restores it
        ' under the same flag.
        If strucGnOptObj.blnRemGenre = True Then
            My.Settings.Genre = Me.txtGenre.Text
        End If

        ' The replace list file is only rewritten if something marked it changed after
        ' frmMain_Load reset the flag.
        If strucListsRef.blnReplaceListHasChanged = True Then
            ProcessSaveReplaceXML_File()
        End If

        ' Builds one digit per column in the fixed order CurrentFilename, Track, Artist, Title,
        ' Extension, Action, each digit being that column's on-screen DisplayIndex. With six
        ' columns every index is 0-5 and fits in one character. For example, dragging Track to the
        ' front gives "102345". LoadLstColumns decodes this string, so the column order here must
        ' match it.
        Dim strColumnPosStr As String = CStr(lstMAIN.Columns.Item("CurrentFilename").DisplayIndex)
        strColumnPosStr += CStr(lstMAIN.Columns.Item("Track").DisplayIndex)
        strColumnPosStr += CStr(lstMAIN.Columns.Item("Artist").DisplayIndex)
        strColumnPosStr += CStr(lstMAIN.Columns.Item("Title").DisplayIndex)
        strColumnPosStr += CStr(lstMAIN.Columns.Item("Extension").DisplayIndex)
        strColumnPosStr += CStr(lstMAIN.Columns.Item("Action").DisplayIndex)

        My.Settings.ColumnPos = strColumnPosStr

        ' When this option is off nothing is written, so the last saved flags string stays in
        ' settings untouched.
        If strucGnOptObj.blnSaveLastOptions = True Then
            Dim strSaveLastOptionsStr As String

            ' Encodes nine check states as '1' or '0' in fixed positions 0-8. LoadAppOptions reads
            ' the same positions and ignores any string that is not exactly nine characters, so
            ' adding a control means changing both places together.
            If Me.btnToggleAT.Checked = True Then strSaveLastOptionsStr = "1" Else strSaveLastOptionsStr = "0"
            If Me.mnuOPT_DashTrNo.Checked = True Then strSaveLastOptionsStr += "1" Else strSaveLastOptionsStr += "0"
            If Me.mnuResetTN.Checked = True Then strSaveLastOptionsStr += "1" Else strSaveLastOptionsStr += "0"
            If Me.btnFeat.Checked = True Then strSaveLastOptionsStr += "1" Else strSaveLastOptionsStr += "0"
            If Me.mnuReadMisID3.Checked = True Then strSaveLastOptionsStr += "1" Else strSaveLastOptionsStr += "0"
            If Me.btnCapParen.Checked = True Then strSaveLastOptionsStr += "1" Else strSaveLastOptionsStr += "0"
            If Me.btnDashSpace.Checked = True Then strSaveLastOptionsStr += "1" Else strSaveLastOptionsStr += "0"
            If Me.btnDashNoSpace.Checked = True Then strSaveLastOptionsStr += "1" Else strSaveLastOptionsStr += "0"
            If Me.mnu_AlwRdID3.Checked = True Then strSaveLastOptionsStr += "1" Else strSaveLastOptionsStr += "0"

            My.Settings.SaveLastOptionsStr = strSaveLastOptionsStr

        End If

    End Sub

#End Region

#Region " Misc Controls (form) "

    ''' <summary>
    ''' F2 and Delete act on the directory tree or the file list depending on which holds focus,
    ''' while the other keys act regardless of focus.
    ''' </summary>
    Private Sub frmMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.F2 Then
            If dirTrView.ContainsFocus = True Then
                ProcessRenameDirectory()
            Else
                ProcessEdit()
            End If
        ElseIf e.KeyCode = Keys.Delete Then
            ' Delete does nothing unless the tree or the list holds focus.
            If dirTrView.ContainsFocus = True Then
                ProcessDeleteDir()
            ElseIf lstMAIN.ContainsFocus = True Then
                ProcessDeleteFile()
            End If
        ElseIf e.KeyCode = Keys.F6 Then
            ProcessStringReplace()
        ElseIf e.KeyCode = Keys.F5 Then
            ' The selected path is captured before LoadDrives rebuilds the tree, then used to
            ' reselect the same folder.
            Dim strCurrentPath As String = dirTrView.SelectedPath
            dirTrView.LoadDrives()
            dirTrView.FindNode(strCurrentPath)
        ElseIf e.KeyCode = Keys.F8 Then
            ' While a rename runs the button caption reads "Cancel", so F8 then requests
            ' cancellation instead of starting another rename. The background worker only stops
            ' once it notices the pending cancellation, hence the interim caption.
            If btnRename.Text = "Cancel" Then
                btnRename.Text = "Cancelling..."
                btnRename.ToolTipText = ""
                BackgroundWorker1.CancelAsync()
            Else
                ' Honours the disabled state of the button, so the shortcut cannot start a rename
                ' the toolbar currently forbids.
                If btnRename.Enabled = True Then
                    ProcessRename()
                End If
            End If
        ElseIf e.KeyCode = Keys.F12 Then
            ProcessStartProcess()
        ElseIf e.KeyCode = Keys.Escape Then

            Dim dlgANS As DialogResult = MessageBox.Show("Quit " + My.Application.Info.ProductName + "?", "Close application", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            If dlgANS = Windows.Forms.DialogResult.Yes Then

                ' Application.Exit still raises FormClosing, so settings are saved on this path
                ' too.
                Application.Exit()

            End If

        End If

    End Sub

#End Region

#Region " Dir Treeview Keyboard "

    ''' <summary>
    ''' Prepares an in-place rename of the selected folder: the old label, tag and parent path are
    ''' stored in strucGnOptObj before label editing starts, because the new name is only known
    ''' after the edit ends.
    ''' </summary>
    Private Sub ProcessRenameDirectory()
        'renames the directory.

        Dim intCount As Integer

        Try

            strucGnOptObj.strDirRenOldName = dirTrView.SelectedNode.Text
            strucGnOptObj.strDirRenOldTag = CStr(dirTrView.SelectedNode.Tag)

            ' The parent path is the selected path minus its last segment, keeping a trailing
            ' backslash; for example D:\Music\Album splits into three parts and yields D:\Music\.
            Dim strArraySplitPath() As String = dirTrView.SelectedPath.Split("\"c)
            Dim strOldParenPath As String = ""

            For intCount = 0 To strArraySplitPath.GetUpperBound(0) - 1
                strOldParenPath += strArraySplitPath(intCount) + "\"
            Next

            strucGnOptObj.strDirRenOldPathParent = strOldParenPath

            dirTrView.SelectedNode.BeginEdit()

        Catch ex As Exception
            ' Any failure, such as no node being selected, is shown with the message, the
            ' exception source and the failing method, captioned with the form and method name;
            ' the other handlers here report errors the same way.
            MessageBox.Show(ex.Message + ControlChars.NewLine + ControlChars.NewLine + "[" + ex.Source + "/" + ex.TargetSite.Name + "]", Me.Name + "." + System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Sends the selected folder to the Recycle Bin with the standard shell confirmation and
    ''' progress dialogs, then removes its node from the tree.
    ''' </summary>
    Private Sub ProcessDeleteDir()
        Try
            'deletes the directory.

            strucGnOptObj.strDirToDelete = CStr(dirTrView.SelectedNode.Tag)
            ' Collapses doubled backslashes in the node tag, turning C:\\Music into C:\Music,
            ' before the path is used.
            strucGnOptObj.strDirToDelete = strucGnOptObj.strDirToDelete.Replace("\\", "\")

            ' With UICancelOption.ThrowException, cancelling the confirmation raises an exception,
            ' so the code after this line only runs when the delete went ahead.
            FileIO.FileSystem.DeleteDirectory(strucGnOptObj.strDirToDelete, FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.ThrowException)

            ' The tree is only refreshed once the folder is really gone.
            If Directory.Exists(strucGnOptObj.strDirToDelete) = False Then
                'directory deleted.
                dirTrView.DeleteNodeRefresh(strucGnOptObj.strDirToDelete)

            End If

        Catch ex As Exception

            If Err.Number <> 5 Then 'err 5 is returned when user clicks 'Cancel' in 'Confirm directory delete' MsgBox
                MessageBox.Show(ex.Message + ControlChars.NewLine + ControlChars.NewLine + "[" + ex.Source + "/" + ex.TargetSite.Name + "]", Me.Name + "." + System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the file behind the selected list row to the Recycle Bin and reloads the list once
    ''' it no longer exists.
    ''' </summary>
    Private Sub ProcessDeleteFile()

        Dim intCount As Integer
        Dim strFileToDelete As String

        Try

            strFileToDelete = ""

            ' Finds the entry whose strInputputFileName equals the selected row's Tag and takes
            ' its strDirectoryPath as the full path to delete. The scan does not stop early, so if
            ' several entries match, the last one wins. With no row selected,
            ' SelectedItems.Item(0) throws and the catch reports it.
            For intCount = 0 To (strFPA.objFilePropObjArray.Length - 1)

                If strFPA.objFilePropObjArray(intCount).strInputputFileName = lstMAIN.SelectedItems.Item(0).Tag Then
                    strFileToDelete = strFPA.objFilePropObjArray(intCount).strDirectoryPath
                End If

            Next

            ' If no entry matched, strFileToDelete stays empty, File.Exists is false, and nothing
            ' is deleted.
            If File.Exists(strFileToDelete) = True Then
                ' UICancelOption.DoNothing means a cancelled confirmation returns quietly and the
                ' file stays.
                My.Computer.FileSystem.DeleteFile(strFileToDelete, FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)

            End If

            ' This check also passes when nothing matched, so the list is reloaded in that case as
            ' well. After a cancel the file still exists and no reload happens.
            If File.Exists(strFileToDelete) = False Then
                'file deleted.
                LoadFiles(True)
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message + ControlChars.NewLine + ControlChars.NewLine + "[" + ex.Source + "/" + ex.TargetSite.Name + "]", Me.Name + "." + System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

#End Region

#Region " Split of sub dirs "

    ''' <summary>
    ''' Collects the Track text of every list row and asks ProcessAlbumName_IsDirMultipleDiscIn1Dir
    ''' to check them. After the user confirms, it splits the files of the selected directory into
    ''' disc sub-folders.
    ''' </summary>
    Private Sub ProcessSplitSubDirs()
        'calls the function that splits sub dirs

        Dim intCount As Integer

        Try

            Me.Cursor = Cursors.WaitCursor

            Dim arrStrTracksIn As String() = Nothing

            ' The array grows by one per row and ends with exactly Items.Count entries in list
            ' order. An empty list leaves it Nothing, which is what gets passed on.
            For intCount = 0 To lstMAIN.Items.Count - 1
                If intCount = 0 Then
                    'create array of size 1
                    ReDim arrStrTracksIn(0)
                Else
                    'expand array by one, preserving contents
                    ReDim Preserve arrStrTracksIn(arrStrTracksIn.GetUpperBound(0) + 1)
                End If
                'add new entry
                arrStrTracksIn(arrStrTracksIn.GetUpperBound(0)) = lstMAIN.Items.Item(intCount).SubItems("Track").Text
            Next

            Dim objIsDirMDisc As IsDirMultipleDiscIn1Dir = ProcessAlbumName_IsDirMultipleDiscIn1Dir(arrStrTracksIn)

            ' The confirmation is only offered when the check reports no error; otherwise the
            ' method ends without a prompt.
            If objIsDirMDisc.blnERROR = False Then

                Dim udgResults As DialogResult = MessageBox.Show("Proceed with split of files into disc sub-directories? Warning: This process in irreversible!", "Split of files - Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

                If udgResults = Windows.Forms.DialogResult.Yes Then
                    ' The tree is refreshed at the selected folder only when the split reports
                    ' success.
                    If ProcessSplitFilesInDirs(dirTrView.SelectedPath) = True Then
                        dirTrView.NewDirRefresh(dirTrView.SelectedPath)
                    End If
                End If

            End If

            ' The cursor is reset on both the normal and the exception path, since the wait cursor
            ' was set before anything could fail.
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            MessageBox.Show(ex.Message + ControlChars.NewLine + ControlChars.NewLine + "[" + ex.Source + "/" + ex.TargetSite.Name + "]", Me.Name + "." + System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

#Region " LoadLstColumns "

    ''' <summary>
    ''' Creates the six list columns, in the display order saved by frmMain_FormClosing when one
    ''' exists, otherwise in the default order.
    ''' </summary>
    Private Sub LoadLstColumns()

        'set display column attributes
        Try

            Dim intColNum As Integer
            Dim strColPos As String = My.Settings.ColumnPos

            If strColPos <> "" Then
                'column pos has been previously set.

                Dim intColPos As Integer

                ' For each display slot 0-5, IndexOf finds the position in the saved string that
                ' holds that digit, and that position names the column, so columns are added in
                ' display order. Tracing "102345": slot 0 is at position 1, so Track is added
                ' first; slot 1 is at position 0, adding Current filename; the rest follow in
                ' place.
                For intColNum = 0 To 5

                    intColPos = strColPos.IndexOf(intColNum.ToString)

                    ' A missing digit gives -1, which matches no branch and adds nothing, leaving
                    ' fewer than six columns.
                    If intColPos = 0 Then
                        lstMAIN.Columns.Add("Current filename").Name = "CurrentFilename"
                    ElseIf intColPos = 1 Then
                        lstMAIN.Columns.Add("Track").Name = "Track"
                    ElseIf intColPos = 2 Then
                        lstMAIN.Columns.Add("Artist").Name = "Artist"
                    ElseIf intColPos = 3 Then
                        lstMAIN.Columns.Add("Title").Name = "Title"
                    ElseIf intColPos = 4 Then
                        lstMAIN.Columns.Add("Extension").Name = "Extension"
                    ElseIf intColPos = 5 Then
                        lstMAIN.Columns.Add("Action").Name = "Action"
                    End If

                Next

            End If

            ' A saved string that did not produce exactly six columns, or no saved string at all,
            ' falls back to the default layout.
            If lstMAIN.Columns.Count <> 6 Then

                lstMAIN.Columns.Clear()
                lstMAIN.Columns.Add("Current filename").Name = "CurrentFilename"
                lstMAIN.Columns.Add("Track").Name = "Track"
                lstMAIN.Columns.Add("Artist").Name = "Artist"
                lstMAIN.Columns.Add("Title").Name = "Title"
                lstMAIN.Columns.Add("Extension").Name = "Extension"
                lstMAIN.Columns.Add("Action").Name = "Action"

            End If

        Catch ex As Exception

            ' Any exception while decoding also ends in the default layout, cleared first so a
            ' partial set is not left behind.
            lstMAIN.Columns.Clear()
            lstMAIN.Columns.Add("Current filename").Name = "CurrentFilename"
            lstMAIN.Columns.Add("Track").Name = "Track"
            lstMAIN.Columns.Add("Artist").Name = "Artist"
            lstMAIN.Columns.Add("Title").Name = "Title"
            lstMAIN.Columns.Add("Extension").Name = "Extension"
            lstMAIN.Columns.Add("Action").Name = "Action"

        End Try

    End Sub

#End Region

#Region " Load "

    ''' <summary>
    ''' Steps run in a set order: window position before options, and options before the saved start
    ''' path is read further down.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim intCount As Integer
        Dim intCount2 As Integer

        Try

            'subclass the system menu so it isnt screwed up by the 'Debugger'
            If Debugger.IsAttached = False Then
                mobjSubclassedSystemMenu = New SubclassedSystemMenu(Me.Handle.ToInt32)
            End If

            With dirTrView
                .Top = 30
                ' Dock Fill sizes the tree to the splitter's first panel once it is added, so the
                ' size and top set here are superseded.
                .Size = New Size(Me.Width, Me.Height)
                .Dock = DockStyle.Fill
                ' HideSelection False keeps the selected folder highlighted while focus is in the
                ' file list.
                .HideSelection = False
            End With

            SplitContainer1.Panel1.Controls.Add(dirTrView)

            strucGnOptObj.blnDoNotUpdateList = False
            strucGnOptObj.blnUSER_INPUT_ALBUMINFO = False

            ' LoadAppOptions must run before strucGnOptObj.strStartPath is read below, because it
            ' copies that value from My.Settings.
            LoadWindowPosition()
            LoadAppOptions()

            ttPicCOV.SetToolTip(picCOV, "")

            strucReplaceObj.blnError = False

            strucReplaceObj.blnSpaceDashSpaceAuto = True
            strucReplaceObj.intPrevRndN = 0

            ' The tooltip is also kept in Tag; the F8 cancel path clears ToolTipText, and Tag
            ' still holds the text.
            btnRename.Tag = "Apply changes (rename files). Warning: performing this action is irreversible. (F8)"
            btnRename.ToolTipText = CStr(btnRename.Tag)

            'add extra functionality to lstview
            lstMAIN.ShowItemToolTips = True
            ' Sets the LVS_EX_SUBITEMIMAGES extended style so sub-items can show images; passing
            ' the flag as both mask and value changes only that bit.
            SendMessage(lstMAIN.Handle, LVM_SETEXTENDEDLISTVIEWSTYLE, LVS_EX_SUBITEMIMAGES, LVS_EX_SUBITEMIMAGES)

            lstMAIN.SmallImageList = ImageList1
            lstMAIN.View = View.Details
            lstMAIN.FullRowSelect = True
            lstMAIN.MultiSelect = False
            lstMAIN.AllowColumnReorder = True

            ' Columns exist only after this call, and frmMain_FormClosing relies on them when it
            ' looks them up by name.
            LoadLstColumns()

            ' ReDim with upper bound 15 gives sixteen slots, one per lowercase extension without a
            ' dot, so adding an extension means raising the bound.
            ReDim strucListsRef.arrSupportedExtensions(15)
            strucListsRef.arrSupportedExtensions(0) = "mp3"
            strucListsRef.arrSupportedExtensions(1) = "ogg"
            strucListsRef.arrSupportedExtensions(2) = "wav"
            strucListsRef.arrSupportedExtensions(3) = "flac"
            strucListsRef.arrSupportedExtensions(4) = "wma"
            strucListsRef.arrSupportedExtensions(5) = "mp4"
            strucListsRef.arrSupportedExtensions(6) = "aa"
            strucListsRef.arrSupportedExtensions(7) = "aac"
            strucListsRef.arrSupportedExtensions(8) = "aax"
            strucListsRef.arrSupportedExtensions(9) = "ac3"
            strucListsRef.arrSupportedExtensions(10) = "aif"
            strucListsRef.arrSupportedExtensions(11) = "ape"
            strucListsRef.arrSupportedExtensions(12) = "cda"
            strucListsRef.arrSupportedExtensions(13) = "mid"
            strucListsRef.arrSupportedExtensions(14) = "m4a"
            strucListsRef.arrSupportedExtensions(15) = "m4p"

            Dim strSavedPath As String = strucGnOptObj.strStartPath

            ' The replace list lives beside the executable and is named after it; for MyApp.exe it
            ' is MyApp.ReplaceList.xml.
            strucListsRef.strListsXmlFullPath = DoRetWinPath(AppDomain.CurrentDomain.BaseDirectory) + IO.Path.GetFileNameWithoutExtension(Application.ExecutablePath) + ".ReplaceList.xml"
            ' Cleared before loading, so frmMain_FormClosing rewrites the file only if the flag is
            ' set again afterwards.
            strucListsRef.blnReplaceListHasChanged = False

            ProcessLoadReplaceXML_File()

            ' The progress bar works on a 0-100 percentage scale.
            prgPER.Minimum = 0
            prgPER.Maximum = 100

            dirTrView.LoadDrives()
            ' Until the tree reopens a folder of sound files, there is nothing to work on.
            ProcessNoSNDFiles()

            ' If the saved folder still exists it is selected directly; otherwise the nearest
            ' existing parent is sought.
            If Directory.Exists(strSavedPath) = True Then

                dirTrView.FindNode(strSavedPath)

            Else

                If strSavedPath IsNot Nothing Then

                    ' Walks up the saved path one segment at a time, selecting the first prefix
                    ' that exists; intCount starts at zero because nothing assigned it earlier.
                    ' For D:\Music\Old\Gone, with upper bound 3, it tries D:\Music\Old\Gone\, then
                    ' D:\Music\Old\, then D:\Music\, and stops when intCount reaches 3. An empty
                    ' saved path gives one segment, so the loop ends at once.
                    Dim arrStrPath As String() = strSavedPath.Split("\"c)

                    If arrStrPath IsNot Nothing Then
                        Do Until intCount = arrStrPath.GetUpperBound(0)

                            Dim strTempPath As String = ""

                            For intCount2 = 0 To arrStrPath.GetUpperBound(0) - intCount

                                strTempPath += arrStrPath(intCount2) + "\"

                            Next

                            If Directory.Exists(strTempPath) = True Then

                                'update tree
                                dirTrView.FindNode(strTempPath)
                                Exit Do

                            End If

                            intCount += 1

                        Loop
                    End If

                Else

                    strSavedPath = "C:\"

                End If

            End If

            btnEdit.Enabled = False

            ' The cover picture and the artist and title boxes are positioned and sized from the
            ' group box width.
            picCOV.Left = grpDIR.Width - 100
            txtArtist.Width = grpDIR.Width - 200
            txtTitle.Width = grpDIR.Width - 200

        Catch ex As Exception
            ' A failure at any step skips the rest of setup, so later steps such as loading drives
            ' may not have run.
            MessageBox.Show(ex.Message + ControlChars.NewLine + ControlChars.NewLine + "[" + ex.Source + "/" + ex.TargetSite.Name + "]", Me.Name + "." + System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

#End Region

#Region " Load Options/Settings "

    ''' <summary>
    ''' Restores the saved window bounds only if their top-left corner lies on a connected screen,
    ''' so a window last shown on a removed monitor does not open off-screen.
    ''' </summary>
    Private Sub LoadWindowPosition()

        Try

            Dim result As Point = My.Settings.WindowLocation
            ' A location of -1 in both coordinates marks a position never saved; any other point
            ' is tried.
            If result.X <> -1 Or result.Y <> -1 Then
                Dim found = False

                For Each objScreen As Screen In Screen.AllScreens
                    If objScreen.Bounds.Contains(result) Then
                        found = True
                        Exit For
                    End If
                Next

                If found Then
                    Me.StartPosition = FormStartPosition.Manual
                    Me.Location = result
                    ' Size and splitter are applied only alongside a valid location. When the
                    ' point is off every screen, just the maximized state is reapplied and the
                    ' default position stands.
                    Me.Size = My.Settings.WindowSize
                    SplitContainer1.SplitterDistance = My.Settings.WindowSplitterDistance
                    ' The -1 check guards an unsaved state. Only Maximized is restored, so a
                    ' window closed while minimized reopens in the normal state.
                    If My.Settings.WindowState <> -1 AndAlso My.Settings.WindowState = FormWindowState.Maximized Then
                        Me.WindowState = FormWindowState.Maximized
                    End If
                Else
                    If My.Settings.WindowState <> -1 AndAlso My.Settings.WindowState = FormWindowState.Maximized Then
                        Me.WindowState = FormWindowState.Maximized
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message + ControlChars.NewLine + ControlChars.NewLine + "[" + ex.Source + "/" + ex.TargetSite.Name + "]", Me.Name + "." + System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Copies persisted options into strucGnOptObj, which the rest of the form reads, and restores
    ''' the check states of the nine option controls.
    ''' </summary>
    Private Sub LoadAppOptions()

        Try

            strucGnOptObj.strStartPath = My.Settings.StartPath
            strucGnOptObj.blnCleanTags = My.Settings.CleanTag
            strucGnOptObj.blnRemGenre = My.Settings.RememberGenre
            strucGnOptObj.strRemGenre = My.Settings.Genre
            strucGnOptObj.blnRemReadOnly = My.Settings.RemoveReadOnly
            strucGnOptObj.blnSaveLastOptions = My.Settings.SaveLastOptions
            strucGnOptObj.blnProcessCover = My.Settings.ProcessCover
            strucGnOptObj.blnCheckFolderLock = My.Settings.CheckFolderLock

            If strucGnOptObj.blnSaveLastOptions = True Then

                Dim strSaveLastOptionsStr As String = My.Settings.SaveLastOptionsStr

                ' Only a string of exactly nine characters is applied; anything else leaves the
                ' controls in their current states. Within the string, a character other than '1'
                ' or '0' leaves that one control unchanged.
                If strSaveLastOptionsStr.Length = 9 Then

                    ' Positions match frmMain_FormClosing: 0 btnToggleAT, 1 mnuOPT_DashTrNo, 2
                    ' mnuResetTN, 3 btnFeat, 4 mnuReadMisID3, 5 btnCapParen, 6 btnDashSpace, 7
                    ' btnDashNoSpace, 8 mnu_AlwRdID3.
                    If strSaveLastOptionsStr.Substring(0, 1) = "1" Then
                        Me.btnToggleAT.Checked = True
                    ElseIf strSaveLastOptionsStr.Substring(0, 1) = "0" Then
                        Me.btnToggleAT.Checked = False
                    End If

                    If strSaveLastOptionsStr.Substring(1, 1) = "1" Then
                        Me.mnuOPT_DashTrNo.Checked = True
                    ElseIf strSaveLastOptionsStr.Substring(1, 1) = "0" Then
                        Me.mnuOPT_DashTrNo.Checked = False
                    End If

                    If strSaveLastOptionsStr.Substring(2, 1) = "1" Then
                        Me.mnuResetTN.Checked = True
                    ElseIf strSaveLastOptionsStr.Substring(2, 1) = "0" Then
                        Me.mnuResetTN.Checked = False
                    End If

                    If strSaveLastOptionsStr.Substring(3, 1) = "1" Then
                        Me.btnFeat.Checked = True
                    ElseIf strSaveLastOptionsStr.Substring(3, 1) = "0" Then
                        Me.btnFeat.Checked = False
                    End If

                    If strSaveLastOptionsStr.Substring(4, 1) = "1" Then
                        Me.mnuReadMisID3.Checked = True
                    ElseIf strSaveLastOptionsStr.Substring(4, 1) = "0" Then
                        Me.mnuReadMisID3.Checked = False
                    End If

                    If strSaveLastOptionsStr.Substring(5, 1) = "1" Then
                        Me.btnCapParen.Checked = True
                    ElseIf strSaveLastOptionsStr.Substring(5, 1) = "0" Then
                        Me.btnCapParen.Checked = False
                    End If

                    If strSaveLastOptionsStr.Substring(6, 1) = "1" Then
                        Me.btnDashSpace.Checked = True
                    ElseIf strSaveLastOptionsStr.Substring(6, 1) = "0" Then
                        Me.btnDashSpace.Checked = False
                    End If

                    If strSaveLastOptionsStr.Substring(7, 1) = "1" Then
                        Me.btnDashNoSpace.Checked = True
                    ElseIf strSaveLastOptionsStr.Substring(7, 1) = "0" Then
                        Me.btnDashNoSpace.Checked = False
                    End If

                    If strSaveLastOptionsStr.Substring(8, 1) = "1" Then
                        Me.mnu_AlwRdID3.Checked = True
                    ElseIf strSaveLastOptionsStr.Substring(8, 1) = "0" Then
                        Me.mnu_AlwRdID3.Checked = False
                    End If

                End If

            Else

                'set defaults
                Me.mnuOPT_DashTrNo.Checked = True
                ' Along with mnuOPT_DashTrNo above, these are checked on every start while the
                ' option is off, and the other option controls keep their current states.
                Me.btnFeat.Checked = True
                Me.mnuResetTN.Checked = True

            End If


            ' The genre box is filled only under the same flag that frmMain_FormClosing checks
            ' before saving it.
            If strucGnOptObj.blnRemGenre = True Then
                Me.txtGenre.Text = strucGnOptObj.strRemGenre
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message + ControlChars.NewLine + ControlChars.NewLine + "[" + ex.Source + "/" + ex.TargetSite.Name + "]", Me.Name + "." + System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub

#End Region

#Region " String Replace "

    ''' <summary>
    ''' Opens the replace dialog for the selected folder and reloads the list when the dialog
    ''' returns OK.
    ''' </summary>
    Private Sub ProcessStringReplace()

        ' Checking the button state keeps F6 from opening the dialog while the toolbar button is
        ' disabled.
        If Me.btnReplaceStr.Enabled = True Then
            Dim DLG_STRINGREPLACE As New frmRemStr 'replace dialog does not catch itself automatically, so must be declared and destroyed here

            ' The dialog gets its folder through strucReplaceObj, so this must be set before
            ' ShowDialog.
            strucReplaceObj.strDirectoryPath = Me.dirTrView.SelectedPath

            Dim strREPLACE_Ans As DialogResult

            strREPLACE_Ans = DLG_STRINGREPLACE.ShowDialog()
            If strREPLACE_Ans = DialogResult.OK Then
                'refresh lst
                LoadFiles(True)
            ElseIf strREPLACE_Ans = DialogResult.Cancel Then
                'do nothing
            End If

            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' after either result.
            If DLG_STRINGREPLACE.IsDisposed = False Then
                DLG_STRINGREPLACE.Dispose()
            End If
        End If

    End Sub

#End Region

End Class
