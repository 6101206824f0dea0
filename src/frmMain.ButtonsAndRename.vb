' Handles the main window's toolbar, list and menu actions for a music folder. The edit and
' property dialogs are opened only after the selected row has been copied into the shared
' strucManuEditObj. Commands are enabled or disabled by whether sound files are listed, and the
' sort column and Edit button are kept in step with the list. The rename path builds the album
' folder name with ProcessAlbumNameFinal, renames the folder on disk, repoints the tree node Tag,
' fills strucRenameObj with one entry per list row, and then starts BackgroundWorker1 and Timer1.
' ProcessTracksFromClipboard feeds one clipboard line per track into ProcessDir.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the selected row into strucManuEditObj, shows the edit dialog modally and applies the
    ''' edit only when the dialog returns OK.
    ''' </summary>
    Private Sub ProcessEdit()
        Try
            Dim I As Integer
            If lstMAIN.SelectedItems.Count > 0 Then
                ' Every item is visited and each selected one overwrites the same fields, so with
                ' several rows selected the last selected row in list order is the one edited.
                For I = 0 To lstMAIN.Items.Count - 1
                    If lstMAIN.Items.Item(I).Selected = True Then
                        ' The item Tag holds the file name, while the folder comes from the tree's
                        ' selected path, so the two together locate the file.
                        strucManuEditObj.strCurrentFileName = lstMAIN.Items.Item(I).Tag
                        strucManuEditObj.strFilePathOnly = dirTrView.SelectedPath
                        ' SubItems are looked up by name, so the list columns must carry subitems
                        ' named Track, Artist and Title or this line throws and lands in the
                        ' Catch.
                        strucManuEditObj.strCurrentTrack = lstMAIN.Items.Item(I).SubItems("Track").Text
                        strucManuEditObj.strCurrentArtist = lstMAIN.Items.Item(I).SubItems("Artist").Text
                        strucManuEditObj.strCurrentTitle = lstMAIN.Items.Item(I).SubItems("Title").Text
                    End If
                Next I
                Dim objDR As DialogResult
                ' frmEdit is the form's default instance; it reads strucManuEditObj, so the fields
                ' above must be set before this call.
                objDR = frmEdit.ShowDialog()
                If objDR = Windows.Forms.DialogResult.OK Then
                    ProcessApplyManualEdit()
                ElseIf objDR = Windows.Forms.DialogResult.Cancel Then
                End If
                ' Disposing the default instance after each use makes the next access to frmEdit
                ' create a fresh form rather than reuse the closed one.
                If frmEdit.IsDisposed = False Then
                    frmEdit.Dispose()
                End If
            End If
        Catch ex As Exception
            ' Error report used throughout this form: the exception message, then its source and
            ' failing method in brackets, with the form and current method name as the caption.
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same row copy as ProcessEdit, but it opens a new frmProp, ignores its result and disposes it
    ''' afterwards.
    ''' </summary>
    Private Sub ProcessProp()
        Try
            Dim I As Integer
            If lstMAIN.SelectedItems.Count > 0 Then
                Dim objForm As New frmProp
                For I = 0 To lstMAIN.Items.Count - 1
                    If lstMAIN.Items.Item(I).Selected = True Then
                        strucManuEditObj.strCurrentFileName = lstMAIN.Items.Item(I).Tag
                        strucManuEditObj.strFilePathOnly = dirTrView.SelectedPath
                        strucManuEditObj.strCurrentTrack = lstMAIN.Items.Item(I).SubItems("Track").Text
                        strucManuEditObj.strCurrentArtist = lstMAIN.Items.Item(I).SubItems("Artist").Text
                        strucManuEditObj.strCurrentTitle = lstMAIN.Items.Item(I).SubItems("Title").Text
                    End If
                Next I
                objForm.ShowDialog()
                If Not objForm.IsDisposed = True Then
                    objForm.Dispose()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Switches btnRename between its idle and running look; True restores it as the Rename button,
    ''' False turns it into a Cancel button while a rename is pending.
    ''' </summary>
    Private Sub ProcessButtonsRunning(ByVal blnDONE As Boolean)
        If blnDONE Then
            btnRename.Text = "Rename"
            btnRename.Image = ImageList1.Images(2)
            ' The button's Tag keeps the idle tooltip text, so the Cancel tooltip set below can be
            ' undone here.
            btnRename.ToolTipText = btnRename.Tag
        Else
            btnRename.Text = "Cancel"
            btnRename.Image = ImageList1.Images(1)
            btnRename.ToolTipText = "Cancel pending renaming task. (F8)"
        End If
    End Sub


    ''' <summary>
    ''' Disables every command that needs listed sound files; only the Edit button still follows the
    ''' current list selection.
    ''' </summary>
    Private Sub ProcessNoSNDFiles()
        btnRename.Enabled = False
        btnToggleAT.Enabled = False
        mnuOPT_DashTrNo.Enabled = False
        btnDashSpace.Enabled = False
        btnDashNoSpace.Enabled = False
        btnFeat.Enabled = False
        btnReplaceStr.Enabled = False
        mnuReadMisID3.Enabled = False
        mnuTrackAdd.Enabled = False
        mnuTrackClean.Enabled = False
        mnuResetTN.Enabled = False
        mnuSplitDirs.Enabled = False
        btnCapParen.Enabled = False
        ' The split-folder command on the tree's own menu is disabled here as well as in the main
        ' menu.
        dirTrView.miSplitDir.Enabled = False
        mnu_AlwRdID3.Enabled = False
        mnu_opt_clipboard.Enabled = False
        mnu_opt_OCR.Enabled = False
        If lstMAIN.SelectedItems.Count > 0 Then
            btnEdit.Enabled = True
        Else
            btnEdit.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Re-enables the commands that ProcessNoSNDFiles turns off, except mnuSplitDirs and
    ''' dirTrView.miSplitDir, which this method does not touch.
    ''' </summary>
    Private Sub ProcessYesSNDFiles()
        btnRename.Enabled = True
        btnToggleAT.Enabled = True
        mnuOPT_DashTrNo.Enabled = True
        btnDashSpace.Enabled = True
        btnDashNoSpace.Enabled = True
        btnFeat.Enabled = True
        btnReplaceStr.Enabled = True
        mnuReadMisID3.Enabled = True
        mnuTrackAdd.Enabled = True
        mnuTrackClean.Enabled = True
        mnuResetTN.Enabled = True
        btnCapParen.Enabled = True
        mnu_AlwRdID3.Enabled = True
        mnu_opt_clipboard.Enabled = True
        mnu_opt_OCR.Enabled = True
        If lstMAIN.SelectedItems.Count > 0 Then
            btnEdit.Enabled = True
        Else
            btnEdit.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Opens a new About form each time, modal and owned by this window.
    ''' </summary>
    Private Sub ProcessAbout()
        Dim objform As New frmAbout
        objform.ShowDialog(Me)
    End Sub
    Private Sub ProcessOptions()
        Dim objform As New frmOpt
        objform.ShowDialog(Me)
    End Sub
    Private Sub ProcessManageList()
        Dim objform As New frmManageList
        objform.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Raised by the subclassed system menu, so its About and Options entries reach the same
    ''' handlers as the toolbar buttons.
    ''' </summary>
    Private Sub mobjSubclassedSystemMenu_LaunchAbout() Handles mobjSubclassedSystemMenu.LaunchAbout

        ProcessAbout()
    End Sub
    Private Sub mobjSubclassedSystemMenu_LaunchOptions() Handles mobjSubclassedSystemMenu.LaunchOptions
        ProcessOptions()
    End Sub

    Private Sub btnToggleAT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToggleAT.Click
        ' Toggling the artist/title order only changes a check state, so the list is rebuilt for
        ' the selected folder to show the new split.
        LoadFilesIntoLstr(dirTrView.SelectedPath, True)

    End Sub


    Private Sub btnReplaceStr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceStr.Click
        ProcessStringReplace()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ProcessEdit()
    End Sub

    Private Sub btnOPT_OTHER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOPT_OTHER.Click
        ProcessOptions()
    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        ProcessAbout()
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Any error in this layout code is ignored and the next line runs, so a small or minimised
        ' window cannot raise here.
        On Error Resume Next
        ' Keeps the cover picture 100 pixels from the right edge of the group and the text boxes
        ' 200 pixels short of it; with grpDIR 600 wide, picCOV.Left becomes 500 and both boxes 400
        ' wide.
        picCOV.Left = grpDIR.Width - 100
        txtArtist.Width = grpDIR.Width - 200
        txtTitle.Width = grpDIR.Width - 200


    End Sub

    Private Sub mnuOPT_DashTrNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOPT_DashTrNo.Click
        LoadFilesIntoLstr(dirTrView.SelectedPath, True)
    End Sub


    Private Sub btnDashSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDashSpace.Click
        ' The two dash options cannot both be on: checking this one clears the no-space option
        ' before the list is rebuilt.
        If btnDashSpace.Checked = True AndAlso btnDashNoSpace.Checked = True Then
            btnDashNoSpace.Checked = False
        End If
        LoadFilesIntoLstr(dirTrView.SelectedPath, True)

    End Sub

    Private Sub btnDashNoSpace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDashNoSpace.Click
        ' Mirror of btnDashSpace_Click: checking this option clears the dash-to-space option.
        If btnDashNoSpace.Checked = True AndAlso btnDashSpace.Checked = True Then
            btnDashSpace.Checked = False
        End If
        LoadFilesIntoLstr(dirTrView.SelectedPath, True)

    End Sub
    ''' <summary>
    ''' Uses one line of clipboard text per listed track as input to ProcessDir, then reloads the
    ''' list from the cache.
    ''' </summary>
    Private Sub ProcessTracksFromClipboard()
        Try
            If Clipboard.ContainsText = True Then
                Dim strClip As String = Clipboard.GetText
                ' Splits on CRLF first and then on LF, so text with either line ending works;
                ' "A\r\nB\r\nC" gives three elements. A final line break yields one more, empty
                ' element.
                Dim strClipArr() As String = strClip.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
                ' The line count must equal the number of tracks exactly; with four lines and four
                ' tracks processing goes on, while any other count only shows the warning below.
                If strClipArr.GetUpperBound(0) + 1 = lstMAIN.Items.Count Then
                    Me.Cursor = Cursors.WaitCursor

                    'GET GLOBAL OPTIONS
                    Dim strucOpt As New stucOptions
                    ' The options mirror the current check states of the toolbar and menu toggles,
                    ' so the clipboard run uses the same naming rules as a normal reload.
                    strucOpt.blnDisposeCache = False
                    strucOpt.blnReverseArtistTitle = btnToggleAT.Checked 'GET REVERSE CHECK
                    strucOpt.blnMoveFeatToArtist = btnFeat.Checked 'GET FEAT CHECK
                    strucOpt.blnTrackAutoDetect = mnuOPT_DashTrNo.Checked 'GET TR CHECK
                    strucOpt.blnProcessRepairXdash = True 'FIX XDASH?
                    strucOpt.blnSplitDashSpaces = btnDashSpace.Checked 'CONVERT DASH TO SPACE
                    strucOpt.blnSplitDashNoSpaces = btnDashNoSpace.Checked 'REMOVE DASH
                    strucOpt.blnParenthesesContentIsArtist = btnCapParen.Checked 'TREAT PARENTHESES AS ARTISTS
                    strucOpt.blnReadID3instead = mnu_AlwRdID3.Checked
                    strucOpt.blnReadFromClipboard = True
                    ' The clipboard lines travel to ProcessDir inside the options structure; the
                    ' local reference is then cleared.
                    strucOpt.arrClipboardCollection = strClipArr
                    strClipArr = Nothing

                    ' The artist box text goes as the last argument, as an empty string when the
                    ' box is blank.
                    If txtArtist.Text = "" Then
                        ' ProcessDir takes strFPA and returns it again, so the result replaces the
                        ' form-level value before the list is reloaded from the cache.
                        strFPA = ProcessDir(dirTrView.SelectedPath, strucOpt, mnuReadMisID3.Checked, strFPA, "")
                    Else
                        strFPA = ProcessDir(dirTrView.SelectedPath, strucOpt, mnuReadMisID3.Checked, strFPA, txtArtist.Text)
                    End If
                    LoadFilesIntoLstr_LoadFromCache()
                    ' Columns are resized to fit the new text after the reload.
                    lstMAIN.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
                    Me.Cursor = Cursors.Default
                Else
                    MessageBox.Show("The amount of text items found in the clipboard is not equal to the amount of tracks (in the clipboard: " & strClipArr.GetUpperBound(0) + 1 & " and track items: " & lstMAIN.Items.Count & ").", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End If
            Else
                MessageBox.Show("No (valid) text was found in the clipboard.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The wait cursor set above is cleared here, because an exception skips the normal
            ' reset.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnFeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFeat.Click
        LoadFilesIntoLstr(dirTrView.SelectedPath, True)
    End Sub

    ''' <summary>
    ''' Clicking, focus changes and selection changes all re-sync the Edit button with whether any
    ''' row is selected.
    ''' </summary>
    Private Sub lstMAIN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMAIN.Click
        If lstMAIN.SelectedItems.Count > 0 Then
            btnEdit.Enabled = True
        Else
            btnEdit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Sorts the list by the clicked column and marks the header with "&gt; " for ascending or
    ''' "&lt; " for descending.
    ''' </summary>
    Private Sub lstMAIN_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstMAIN.ColumnClick
        Try
            Dim new_sorting_column As ColumnHeader = lstMAIN.Columns(e.Column)
            Dim sort_order As System.Windows.Forms.SortOrder
            ' The first sort of the list is always ascending.
            If m_SortingColumn Is Nothing Then
                sort_order = SortOrder.Ascending
            Else
                If new_sorting_column.Equals(m_SortingColumn) Then
                    ' Clicking the same column again reverses the order only when it is currently
                    ' ascending; a column marked "< " goes back to ascending.
                    If m_SortingColumn.Text.StartsWith("> ") Then
                        sort_order = System.Windows.Forms.SortOrder.Descending
                    Else
                        sort_order = System.Windows.Forms.SortOrder.Ascending
                    End If
                Else
                    sort_order = System.Windows.Forms.SortOrder.Ascending
                End If
                ' Removes the two-character marker from the previous column before the new one is
                ' marked; "> Title" becomes "Title" again.
                m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
            End If
            m_SortingColumn = new_sorting_column
            If sort_order = System.Windows.Forms.SortOrder.Ascending Then
                m_SortingColumn.Text = "> " & m_SortingColumn.Text
            Else
                m_SortingColumn.Text = "< " & m_SortingColumn.Text
            End If
            ' A new sorter holding the column index and order is installed, and Sort applies it
            ' right away.
            lstMAIN.ListViewItemSorter = New clsLstVwClmnSrtr(e.Column, sort_order)
            lstMAIN.Sort()
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a row opens the same edit dialog as the Edit button.
    ''' </summary>
    Private Sub lstMAIN_DoubleClick1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstMAIN.DoubleClick
        ProcessEdit()
    End Sub

    Private Sub lstMAIN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMAIN.GotFocus
        If lstMAIN.SelectedItems.Count > 0 Then
            btnEdit.Enabled = True
        Else
            btnEdit.Enabled = False
        End If
    End Sub

    Private Sub lstMAIN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMAIN.LostFocus
        If lstMAIN.SelectedItems.Count > 0 Then
            btnEdit.Enabled = True
        Else
            btnEdit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The context menu opens only for a right click that lands on an item, and only while the list
    ''' has a focused item.
    ''' </summary>
    Private Sub lstMAIN_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstMAIN.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If lstMAIN.Items.Count > 0 Then
                If Not lstMAIN.FocusedItem Is Nothing Then
                    Dim objLVI As ListViewItem = lstMAIN.GetItemAt(e.X, e.Y)
                    If Not objLVI Is Nothing Then
                        ContextMenuStrip1.Show(lstMAIN, New Point(e.X, e.Y))
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub lstMAIN_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstMAIN.SelectedIndexChanged
        If lstMAIN.SelectedItems.Count > 0 Then
            btnEdit.Enabled = True
        Else
            btnEdit.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Builds the album folder name as "Artist - Title (Year)" from the three text boxes, leaving
    ''' out any missing part, and shows it in the status label when asked.
    ''' </summary>
    Private Function ProcessAlbumNameFinal(ByVal blnUpdateStatusMsg As Boolean) As String
        Try
            Dim strucArtist, strucTitle As strucOutputARTTIL
            If txtArtist.Text.Trim <> "" Then
                ' With the user-input option on, the typed text is used as is (untrimmed) instead
                ' of being passed through ProcessArtist.
                If strucGnOptObj.blnUSER_INPUT_ALBUMINFO = True Then
                    strucArtist.blnERROR = False
                    strucArtist.strOutput = txtArtist.Text
                Else
                    strucArtist = ProcessArtist(txtArtist.Text.Trim)
                End If

            Else
                ' A blank box is marked as an error, so the part is dropped from the name rather
                ' than joined as an empty string.
                strucArtist.blnERROR = True
                strucArtist.strOutput = ""
            End If
            If txtTitle.Text.Trim <> "" Then

                If strucGnOptObj.blnUSER_INPUT_ALBUMINFO = True Then
                    strucTitle.blnERROR = False
                    strucTitle.strOutput = txtTitle.Text
                Else
                    ' A title equal to the processed artist, ignoring case, is kept as typed and
                    ' not passed through ProcessTitle.
                    If txtTitle.Text.ToLower = strucArtist.strOutput.ToLower Then
                        strucTitle.blnERROR = False
                        strucTitle.strOutput = txtTitle.Text
                    Else
                        strucTitle = ProcessTitle(txtTitle.Text.Trim, btnCapParen.Checked)
                    End If
                End If

            Else
                strucTitle.blnERROR = True
                strucTitle.strOutput = ""
            End If

            ' Example: artist "Foo", title "Bar", year "1999" gives "Foo - Bar (1999)"; with no
            ' artist the result is "Bar (1999)"; with only a year it is "1999".
            Dim strTmp As String = ""
            If strucArtist.blnERROR = False Then
                strTmp = strucArtist.strOutput
            End If
            If strucTitle.blnERROR = False Then
                If strucArtist.blnERROR = True Then
                    strTmp = strucTitle.strOutput
                Else
                    strTmp &= " - " & strucTitle.strOutput
                End If
            End If
            ' The year test uses the raw text, but when the year is the only part it is trimmed.
            If txtYear.Text <> "" Then
                If strTmp <> "" Then
                    strTmp = strTmp & " (" & txtYear.Text & ")"
                Else
                    strTmp = txtYear.Text.Trim
                End If
            End If
            If blnUpdateStatusMsg = True Then
                lblRenProcess.Text = "Preview album name: '" & strTmp & "'"
            End If

            ProcessAlbumNameFinal = strTmp
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On error an empty name is returned, which ProcessRename treats as no new name given.
            ProcessAlbumNameFinal = ""
        End Try
    End Function


    ''' <summary>
    ''' Renames the album folder, repoints the tree node to the folder as it now is, builds the new
    ''' name of each listed file into strucRenameObj, checks track numbers and year against ID3
    ''' limits and then starts the background rename.
    ''' </summary>
    Private Sub ProcessRename()
        Try


            Dim strFIlePath As String
            Dim arrString() As String
            Dim I As Integer
            Dim J As Integer

            '...SET UP THE OBJECT CONTAINING ALL INFO NECESSARY FOR RENAMING
            strucRenameObj.str_Album_OldFullPath = strucGnOptObj.strAlbumPath

            Dim strAlbumNewName As String = ProcessAlbumNameFinal(True)
            ' With no album name from the text boxes the folder keeps a name from the current
            ' state: the album folder above a disc folder, or the current folder's own name.
            If strAlbumNewName <> "" Then
                strucRenameObj.str_Album_NewName = strAlbumNewName
            Else
                If strucGnOptObj.blnCurDir_IsDisc = True Then
                    strucRenameObj.str_Album_NewName = strucGnOptObj.strAlbumPathParentWhenIsDisc
                Else
                    strucRenameObj.str_Album_NewName = strucGnOptObj.strCurrentDirName
                End If
            End If

            strucRenameObj.str_Year = txtYear.Text
            strucRenameObj.str_DiscNum = txtDISC.Text
            strucRenameObj.strGenre = txtGenre.Text
            strFIlePath = ""
            'this block of code strips the directory name off, and appends the new dir name:
            arrString = Split(strucRenameObj.str_Album_OldFullPath, "\")
            For I = 0 To arrString.GetUpperBound(0) - 1
                strFIlePath &= arrString(I) & "\"
            Next
            Dim strPlannedNewAlbumFullPath As String = strFIlePath & strucRenameObj.str_Album_NewName
            strucRenameObj.str_Album_NewFullPath = strPlannedNewAlbumFullPath
            ' Read-only is cleared on the album folder and, when a disc subfolder is selected, on
            ' that folder as well.
            If strucGnOptObj.blnRemReadOnly = True Then
                RemoveReadOnlyAttributeDirectory(strucRenameObj.str_Album_OldFullPath)
                If dirTrView.SelectedPath <> strucRenameObj.str_Album_OldFullPath Then
                    RemoveReadOnlyAttributeDirectory(dirTrView.SelectedPath)
                End If
            End If

            ' The last path segment is the album folder's current name, kept for later use next to
            ' the new name.
            strucGnOptObj.str_alb_OriginalAlbumTitlePlusArtist = arrString(arrString.GetUpperBound(0))
            strucGnOptObj.str_alb_NewAlbumTitlePlusArtist = strAlbumNewName
            strucGnOptObj.str_alb_NewAlbumTitle = txtTitle.Text
            strucGnOptObj.str_alb_NewAlbumArtist = txtArtist.Text
            strucGnOptObj.str_alb_NewAlbumYear = txtYear.Text
            ' The node Tag is read now, before the folder rename, while it still holds the old
            ' disc folder path.
            Dim strDiscTemp As String = CType(dirTrView.SelectedNode.Tag, String)
            ' The folder is renamed only when nothing exists under the planned path; the second
            ' argument is a bare name, not a full path.
            If Directory.Exists(strPlannedNewAlbumFullPath) = False Then
                FileIO.FileSystem.RenameDirectory(strucRenameObj.str_Album_OldFullPath, strucRenameObj.str_Album_NewName)
            Else
                ' The path exists but matches the old one apart from case, so a case-only change
                ' is made in two steps through a temporary name with a ".entropy" suffix.
                If strucRenameObj.str_Album_OldFullPath.ToLower = strPlannedNewAlbumFullPath.ToLower Then
                    'HANDLE IN THE CASE THE NAME IS CHANGED MERELY BY CHANGING LOWER-UPPERCASE CHARACTERS
                    FileIO.FileSystem.RenameDirectory(strucRenameObj.str_Album_OldFullPath, strucRenameObj.str_Album_NewName & ".entropy")
                    ' New full path plus the suffix is where the first step put the folder; the
                    ' second step gives it the new name.
                    FileIO.FileSystem.RenameDirectory(strucRenameObj.str_Album_NewFullPath & ".entropy", strucRenameObj.str_Album_NewName)

                End If
            End If

            ' The node Tag must point at the folder as it is now, because every old file path
            ' below is built from it. When another folder already had the planned name, the album
            ' folder kept its own name: the Tag stays, and so does the folder the tree shows after.
            Dim blnAlbumKeptName As Boolean = Directory.Exists(strucRenameObj.str_Album_OldFullPath) AndAlso strucRenameObj.str_Album_OldFullPath.ToLower <> strPlannedNewAlbumFullPath.ToLower
            If blnAlbumKeptName Then strucRenameObj.str_Album_NewFullPath = strucRenameObj.str_Album_OldFullPath
            ' Nothing is changed when the folder kept its name or the planned folder is absent;
            ' otherwise the node is repointed below.
            If Directory.Exists(strPlannedNewAlbumFullPath) = False OrElse blnAlbumKeptName Then
            ElseIf strucGnOptObj.blnCurDir_IsDisc = True Then
                ' For a disc folder, the last segment of the old Tag is the disc folder name,
                ' which is put under the renamed album folder.
                Dim strTemp() As String = strDiscTemp.Split("\")
                dirTrView.SelectedNode.Tag = strPlannedNewAlbumFullPath & "\" & strTemp(strTemp.GetUpperBound(0))
                strucRenameObj.str_Album_CurrentDiscFolderName = strTemp(strTemp.GetUpperBound(0))
                dirTrView.SelectedNode.Text = strucRenameObj.str_Album_CurrentDiscFolderName
            Else

                ' For a plain album folder, the node now points at the renamed folder and shows
                ' its new name.
                dirTrView.SelectedNode.Tag = strPlannedNewAlbumFullPath
                dirTrView.SelectedNode.Text = strucRenameObj.str_Album_NewName

            End If
            ' The cover picture moved with the album folder.
            If Directory.Exists(strPlannedNewAlbumFullPath) AndAlso Not blnAlbumKeptName Then strucGnOptObj.str_pic_CurrentPicFullPath = strucGnOptObj.str_pic_CurrentPicFullPath.Replace(strucRenameObj.str_Album_OldFullPath, strPlannedNewAlbumFullPath)


            ' One entry per list row is added, growing the array by one each pass; entry 0 starts
            ' a fresh array on every rename.
            For I = 0 To lstMAIN.Items.Count - 1
                If I = 0 Then
                    ReDim strucRenameObj.objFiles(0)
                Else
                    ReDim Preserve strucRenameObj.objFiles(strucRenameObj.objFiles.GetUpperBound(0) + 1)
                End If
                strucRenameObj.objFiles(I).blnPROCESSED = False
                ' Old paths come from the updated node Tag, and doubled backslashes are collapsed,
                ' so a Tag ending in "\" still gives a single separator.
                strucRenameObj.objFiles(I).str_File_OldFullPath = dirTrView.SelectedNode.Tag & "\" & lstMAIN.Items.Item(I).Tag
                strucRenameObj.objFiles(I).str_File_OldPath = CStr(dirTrView.SelectedNode.Tag)
                strucRenameObj.objFiles(I).str_File_OldFullPath = strucRenameObj.objFiles(I).str_File_OldFullPath.Replace("\\", "\")
                strucRenameObj.objFiles(I).str_File_OldPath = strucRenameObj.objFiles(I).str_File_OldPath.Replace("\\", "\")
                strucRenameObj.objFiles(I).str_File_OldName = CStr(lstMAIN.Items.Item(I).Tag)
                strucRenameObj.objFiles(I).strTrackNum = lstMAIN.Items.Item(I).SubItems("Track").Text
                strucRenameObj.objFiles(I).strArtist = lstMAIN.Items.Item(I).SubItems("Artist").Text
                strucRenameObj.objFiles(I).strTitle = lstMAIN.Items.Item(I).SubItems("Title").Text

                strucRenameObj.objFiles(I).strExtension = lstMAIN.Items.Item(I).SubItems("Extension").Text
                ' New file name is "Track - Artist - Title." plus the extension, with empty parts
                ' left out; track "01", artist "Foo", title "Bar" and extension "mp3" give "01 -
                ' Foo - Bar.mp3".
                Dim blnFN As Boolean = False
                Dim strFN As String = ""
                If lstMAIN.Items.Item(I).SubItems("Track").Text <> "" Then
                    strFN = lstMAIN.Items.Item(I).SubItems("Track").Text & " - "
                    blnFN = True
                End If

                If lstMAIN.Items.Item(I).SubItems("Artist").Text <> "" Then
                    If blnFN = True Then
                        strFN = strFN & lstMAIN.Items.Item(I).SubItems("Artist").Text & " - "
                    Else
                        strFN = lstMAIN.Items.Item(I).SubItems("Artist").Text & " - "
                    End If
                    blnFN = True
                End If
                If lstMAIN.Items.Item(I).SubItems("Title").Text <> "" Then
                    If blnFN = True Then
                        strFN = strFN & lstMAIN.Items.Item(I).SubItems("Title").Text & "."
                    Else
                        strFN = lstMAIN.Items.Item(I).SubItems("Title").Text & "."
                    End If
                    blnFN = True
                End If
                ' The extension is only appended after some other part, so a row with no track,
                ' artist or title gets no new name.
                If lstMAIN.Items.Item(I).SubItems("Extension").Text <> "" Then
                    If blnFN = True Then
                        strFN = strFN & lstMAIN.Items.Item(I).SubItems("Extension").Text
                    End If
                End If
                ' When no part is present the entry's new name keeps its default value.
                If strFN <> "" Then
                    strucRenameObj.objFiles(I).str_File_NewName = strFN
                End If


            Next I
            ' ID3 cannot hold track numbers above 255, so one number over the limit asks the user;
            ' the folder rename above has already been done when No is chosen.
            For J = 0 To strucRenameObj.objFiles.Length - 1
                ' Convert.ToInt32 needs the track text to be a plain number; other text throws and
                ' ends up in the Catch below.
                If strucRenameObj.objFiles(J).strTrackNum <> "" AndAlso Convert.ToInt32(strucRenameObj.objFiles(J).strTrackNum) > 255 Then
                    Dim strRet As DialogResult
                    strRet = MessageBox.Show("There are track numbers above 255. This is not supported by the ID3-tag standard." & vbCr & "To circumvent this limitation, distribute the files into subdirectories." & vbCr & vbCr & "Proceeding may result in an ID3 write error. Proceed anyway?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If strRet = Windows.Forms.DialogResult.No Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
            Next
            If txtYear.Text <> "" Then
                ' The year must be a four-digit number, 1000 through 9999, for ID3; 99 or 12345
                ' prompts the user.
                Dim intTemp As Int32 = ProcessConvertToInt32(txtYear.Text)
                If intTemp < 1000 Or intTemp > 9999 Then
                    Dim strRet As DialogResult
                    strRet = MessageBox.Show("The album year '" & txtYear.Text & "' (or its format) is not supported by the ID3-tag standard." & vbCr & "To circumvent this limitation, input a 4 digit year number or empty this field." & vbCr & vbCr & "Proceeding may result in an ID3 write error. Proceed anyway?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                    If strRet = Windows.Forms.DialogResult.No Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
            End If
            ' The flags are reset and Timer1 started before the worker runs, so the run starts
            ' from a clean state.
            prgPER.Visible = True
            blnRenameComplete = False
            blnNOTIFIED = False
            Timer1.Start()
            BackgroundWorker1.WorkerReportsProgress = True
            BackgroundWorker1.WorkerSupportsCancellation = True
            ' The file renames go on asynchronously with progress reports and cancellation
            ' support; this method returns right away.
            BackgroundWorker1.RunWorkerAsync()


        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Renames one file to a new bare name and returns the outcome as a value instead of throwing.
    ''' </summary>
    Private Function ProcessApplyRenameFiles_File(ByVal strFilePath As String, ByVal strNewName As String) As strucRenameFileReturn
        Dim strucTmp As New strucRenameFileReturn
        Try

            strucTmp.blnERROR = False
            ' The new name must be a name only, without a folder, since RenameFile keeps the file
            ' in its folder.
            My.Computer.FileSystem.RenameFile(strFilePath, strNewName)

            Return strucTmp
        Catch ex As Exception
            ' Any failure, such as a missing file or a name already taken, is caught and returned
            ' with its message.
            strucTmp.blnERROR = True
            strucTmp.strErr_msg = ex.Message
            Return strucTmp
        End Try

    End Function


End Class
