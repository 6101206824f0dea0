' Runs the album rename pass and the menu and text-box handlers around it. btnRename either starts
' a rename through ProcessRename or asks BackgroundWorker1 to cancel. On the worker thread, DoWork
' walks strucRenameObj.objFiles in order. For each entry it renames the file, records the lock,
' read-only and error state back into that entry, writes ID3 tags for mp3 files, and can then
' place a folder.jpg cover in the disc subfolders. RunWorkerCompleted matches entries to lstMAIN
' rows by the row Tag holding the old file name, writes a status per row, renames the album
' directory when needed, and resets strucRenameObj. Timer1 polls blnRenameComplete to switch the
' buttons and cursor, while strucRenameObj and strucGnOptObj are shared between the form thread
' and the worker.
Imports System.IO
Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports UltraID3Lib

Partial Public Class frmMain

    Inherits System.Windows.Forms.Form

#Region "vars/objects"

#End Region

#Region "rename functions"

    ''' <summary>
    ''' Reads the tag of the file at strFilePath, optionally clears it, and fills it from entry
    ''' intIndex of strucRenameObj.objFiles plus the album fields in the form's text boxes. It then
    ''' writes the tag back. blnERROR comes back False only when Write returns without throwing; a
    ''' failed Read returns its own message instead.
    ''' </summary>
    Private Function ProcessApplyRenameFiles_FileID3(strFilePath As String, intIndex As Integer) As strucRenameFileReturn

        Dim objID3 As clsID3_EXT, intYear As Integer
        Dim strucReadRet As strucRet
        Dim strucID3Ret As New strucRenameFileReturn

        objID3 = New clsID3_EXT
        strucReadRet = Nothing

        Try

            ' Starts as failed, so an early Read failure or any exception is reported as an error
            ' without further bookkeeping.
            strucID3Ret.blnERROR = True

            strucReadRet = objID3.Read(strFilePath)

            If strucReadRet.blnERROR Then
                strucID3Ret.strErr_msg = strucReadRet.strErr_msg
            Else

                ' Clearing runs before any field is assigned, so it cannot wipe the values set
                ' below.
                If strucGnOptObj.blnCleanTags Then objID3.Clear()

                ' An empty track number is written as "0" rather than being left unset.
                If strucRenameObj.objFiles(intIndex).strTrackNum = "" Then
                    objID3.SetTrack("0")
                Else
                    objID3.SetTrack(strucRenameObj.objFiles(intIndex).strTrackNum)
                End If

                objID3.Artist = strucRenameObj.objFiles(intIndex).strArtist
                objID3.Title = strucRenameObj.objFiles(intIndex).strTitle

                ' The emptiness test uses str_Year, but the number written is parsed from
                ' txtYear.Text through ProcessConvertToInt32.
                If strucRenameObj.str_Year <> "" Then
                    intYear = ProcessConvertToInt32(Me.txtYear.Text)
                    objID3.Year = intYear
                End If

                objID3.Genre = strucRenameObj.strGenre
                objID3.Album = Me.txtTitle.Text
                objID3.AlbumArtist = Me.txtArtist.Text

                ' In both branches the disc number is str_DiscNum whenever txtDISC has text and 0
                ' otherwise, and the second argument is always 0. Convert.ToInt16 throws on text
                ' above 32767, and the Catch below turns that into the returned error.
                If strucGnOptObj.blnCurDir_IsDisc Then
                    If Me.txtDISC.Text = "" Then
                        objID3.SetDiscNum(0, 0)
                    Else
                        objID3.SetDiscNum(Convert.ToInt16(strucRenameObj.str_DiscNum), 0)
                    End If
                ElseIf Me.txtDISC.Text <> "" Then
                    objID3.SetDiscNum(Convert.ToInt16(strucRenameObj.str_DiscNum), 0)
                Else
                    objID3.SetDiscNum(0, 0)
                End If

                objID3.Write()

                strucID3Ret.blnERROR = False

            End If

            strucReadRet = Nothing
            objID3 = Nothing

        Catch ex As Exception
            ' Any exception, including a failed disc number conversion, ends here with blnERROR
            ' still True.
            strucID3Ret.strErr_msg = ex.Message
        End Try

        Return strucID3Ret

    End Function

#End Region

#Region "GUI functions/menu"

#Region "menu FILE"

    ''' <summary>
    ''' The button doubles as Cancel while a rename runs. CancelAsync only sets CancellationPending,
    ''' which DoWork checks before each file, so the file in progress is finished first.
    ''' </summary>
    Private Sub btnRename_Click(sender As System.Object, e As System.EventArgs) Handles btnRename.Click

        If Me.btnRename.Text = "Cancel" Then
            Me.btnRename.Text = "Cancelling..."
            Me.btnRename.ToolTipText = ""
            BackgroundWorker1.CancelAsync()
        Else
            ProcessRename()
        End If

    End Sub

    ''' <summary>
    ''' Checking this item clears mnu_AlwRdID3, so the two options are never both turned on from
    ''' here; the selected folder is then reloaded with True.
    ''' </summary>
    Private Sub mnuReadMisID3_Click(sender As System.Object, e As System.EventArgs) Handles mnuReadMisID3.Click

        If Me.mnuReadMisID3.Checked = True Then Me.mnu_AlwRdID3.Checked = False

        LoadFilesIntoLstr(Me.dirTrView.SelectedPath, True)

    End Sub

    ''' <summary>
    ''' This entry and mnu_ctx_ID3fill differ only in the Boolean passed to
    ''' ProcessReadID3MissingManual.
    ''' </summary>
    Private Sub mnu_ctx_ID3fillmis_Click(sender As System.Object, e As System.EventArgs) Handles mnu_ctx_ID3fillmis.Click

        ProcessReadID3MissingManual(True)

    End Sub

    Private Sub mnu_ctx_ID3fill_Click(sender As System.Object, e As System.EventArgs) Handles mnu_ctx_ID3fill.Click

        ProcessReadID3MissingManual(False)

    End Sub

    ''' <summary>
    ''' Empties the Track subitem on every row; the subitem must be keyed "Track" for the lookup by
    ''' name to work.
    ''' </summary>
    Private Sub mnuTrackClean_Click(sender As System.Object, e As System.EventArgs) Handles mnuTrackClean.Click

        If Me.lstMAIN.Items.Count > 0 Then
            For i As Integer = 0 To Me.lstMAIN.Items.Count - 1
                Me.lstMAIN.Items(i).SubItems("Track").Text = ""
            Next
        End If

    End Sub

    Private Sub mnuTrackAdd_Click(sender As System.Object, e As System.EventArgs) Handles mnuTrackAdd.Click

        ProcessAddTrackNumbersIncre()

    End Sub

    ''' <summary>
    ''' Sorts lstMAIN ascending by its "Track" column, then renumbers the rows 1..n in that sorted
    ''' order. The numbers are zero-padded to two digits for up to 99 rows and three digits above
    ''' that. For example, 12 rows get "01".."12" and 120 rows get "001".."120".
    ''' </summary>
    Private Sub ProcessAddTrackNumbersIncre()

        ' Stays -1 when no column is named "Track", in which case nothing is sorted or numbered.
        Dim intCol As Integer = -1
        For i As Integer = 0 To Me.lstMAIN.Columns.Count - 1
            If Me.lstMAIN.Columns(i).Name = "Track" Then
                intCol = i
                Exit For
            End If
        Next
        If intCol > -1 Then

            ' Sort reorders the Items collection itself, so index i in the loop below is the row's
            ' position after sorting by the current track text.
            Me.lstMAIN.ListViewItemSorter = New clsLstVwClmnSrtr(intCol, SortOrder.Ascending)
            Me.lstMAIN.Sort()

            If Me.lstMAIN.Items.Count > 0 Then
                For i As Integer = 0 To Me.lstMAIN.Items.Count - 1
                    ' The padding width depends on the total row count, not on i, so every row in
                    ' one pass gets the same width.
                    If Me.lstMAIN.Items.Count > 99 Then
                        Me.lstMAIN.Items(i).SubItems("Track").Text = String.Format("{0:000}", i + 1)
                    Else
                        Me.lstMAIN.Items(i).SubItems("Track").Text = String.Format("{0:00}", i + 1)
                    End If
                Next
            End If

        End If

        ' Runs even when there is no Track column, so the columns are always refitted.
        Me.lstMAIN.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

    End Sub

    Private Sub mnu_ctx_edit_Click(sender As System.Object, e As System.EventArgs) Handles mnu_ctx_edit.Click

        ProcessEdit()

    End Sub

    ''' <summary>
    ''' KeyDown marks the album artist as typed by the user. TextChanged alone does not set the
    ''' flag, so text assigned by code reaches ProcessAlbumNameFinal without it.
    ''' </summary>
    Private Sub txtArtist_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtArtist.KeyDown

        strucGnOptObj.blnUSER_INPUT_ALBUMINFO = True
        ProcessAlbumNameFinal(True)

    End Sub

    Private Sub txtArtist_TextChanged(sender As Object, e As System.EventArgs) Handles txtArtist.TextChanged

        ProcessAlbumNameFinal(True)

    End Sub

    ''' <summary>
    ''' Same as txtArtist: only a key press sets blnUSER_INPUT_ALBUMINFO before the album name is
    ''' rebuilt.
    ''' </summary>
    Private Sub txtTitle_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtTitle.KeyDown

        strucGnOptObj.blnUSER_INPUT_ALBUMINFO = True
        ProcessAlbumNameFinal(True)

    End Sub

    Private Sub txtTitle_TextChanged(sender As Object, e As System.EventArgs) Handles txtTitle.TextChanged

        ProcessAlbumNameFinal(True)

    End Sub

    ''' <summary>
    ''' When ProcessRetNumOnly returns something other than the current text, the user is warned and
    ''' the returned text is written back. That assignment raises TextChanged again, so
    ''' ProcessAlbumNameFinal runs in the nested call and once more after it, but the nested pass
    ''' sees no difference and shows no second warning.
    ''' </summary>
    Private Sub txtYear_TextChanged(sender As Object, e As System.EventArgs) Handles txtYear.TextChanged

        Dim strRet As String = ProcessRetNumOnly(txtYear.Text)
        If strRet <> txtYear.Text Then
            MessageBox.Show("Invalid character detected. Only digits are allowed.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtYear.Text = strRet
        End If
        ProcessAlbumNameFinal(True)

    End Sub

    ''' <summary>
    ''' Same filtering as txtYear. The emptiness of txtDISC is what later decides whether a disc
    ''' number is written to the tags.
    ''' </summary>
    Private Sub txtDISC_TextChanged(sender As Object, e As System.EventArgs) Handles txtDISC.TextChanged

        Dim strRet As String = ProcessRetNumOnly(txtDISC.Text)
        If strRet <> txtDISC.Text Then
            MessageBox.Show("Invalid character detected. Only digits are allowed.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Me.txtDISC.Text = strRet
        End If
        ProcessAlbumNameFinal(True)

    End Sub

    Private Sub txtGenre_TextChanged(sender As Object, e As System.EventArgs) Handles txtGenre.TextChanged

        ProcessAlbumNameFinal(True)

    End Sub

    Private Sub mnu_ctx_del_Click(sender As System.Object, e As System.EventArgs) Handles mnu_ctx_del.Click

        ProcessDeleteFile()

    End Sub

    Private Sub mnuSplitDirs_Click(sender As System.Object, e As System.EventArgs) Handles mnuSplitDirs.Click

        ProcessSplitSubDirs()

    End Sub

    Private Sub mnu_xtx_toggle_Click(sender As System.Object, e As System.EventArgs) Handles mnu_xtx_toggle.Click

        ProcessApplyManualToggle()

    End Sub

    Private Sub mnu_ctx_play_Click(sender As System.Object, e As System.EventArgs) Handles mnu_ctx_play.Click

        ProcessStartProcess()

    End Sub

#End Region

#End Region

#Region "background worker"

    ''' <summary>
    ''' Works on the current picture at str_pic_CurrentPicFullPath, only if it exists and is not
    ''' open. It optionally clears the read-only attribute and moves any other folder.jpg aside as
    ''' folder.copy.N.jpg. It then renames the picture to folder.jpg, reloads it, and copies a cover
    ''' into each qualifying disc subfolder. It is called from DoWork after the file loop, and
    ''' errors are shown in a message box rather than returned.
    ''' </summary>
    Private Sub ProcessCover()

        Dim strDirs() As String
        Dim blnLOCKED As Boolean, blnREADONLY As Boolean, blnREMOVED As Boolean, blnISDISC As Boolean
        Dim objRnd As New Random
        Dim intRnd As Integer, intSoundFiles As Integer
        Dim objDirs() As DirectoryInfo
        Dim strucRenRet As New strucRenameFileReturn
        Dim strDir As String
        Dim i As Integer

        Try

            If File.Exists(strucGnOptObj.str_pic_CurrentPicFullPath) Then

                blnLOCKED = FileIsOpen(strucGnOptObj.str_pic_CurrentPicFullPath)

                If Not blnLOCKED Then

                    'READ ONLY
                    blnREADONLY = GetReadOnlyAttribute(strucGnOptObj.str_pic_CurrentPicFullPath)
                    ' The attribute is cleared only when the blnRemReadOnly option is on.
                    If blnREADONLY And strucGnOptObj.blnRemReadOnly Then
                        blnREMOVED = ProcessRemoveReadOnlyAttribute(strucGnOptObj.str_pic_CurrentPicFullPath)
                    End If

                    'keep an existing folder.jpg as a copy
                    If DoRemovePathRetFileName(strucGnOptObj.str_pic_CurrentPicFullPath).ToLower <> "folder.jpg" AndAlso File.Exists(DoRemoveFilenameRetPath(strucGnOptObj.str_pic_CurrentPicFullPath) & "\folder.jpg") Then
                        ' Next(0, 100) excludes its upper bound, so the copy is named
                        ' folder.copy.0.jpg through folder.copy.99.jpg, e.g. folder.copy.42.jpg.
                        intRnd = objRnd.Next(0, 100)
                        strucRenRet = ProcessApplyRenameFiles_File(DoRemoveFilenameRetPath(strucGnOptObj.str_pic_CurrentPicFullPath) & "\folder.jpg", "folder.copy." & intRnd & ".jpg")
                    End If

                    ' If moving the old folder.jpg aside failed, folder.jpg still exists here and
                    ' the current picture keeps its name.
                    If Not File.Exists(DoRemoveFilenameRetPath(strucGnOptObj.str_pic_CurrentPicFullPath) & "\folder.jpg") Then
                        strucRenRet = ProcessApplyRenameFiles_File(strucGnOptObj.str_pic_CurrentPicFullPath, "folder.jpg")
                        ProcessLoadPicture(DoRemoveFilenameRetPath(strucGnOptObj.str_pic_CurrentPicFullPath), True)
                    End If

                    'copy cover to disc subdirs
                    If File.Exists(DoRemoveFilenameRetPath(strucGnOptObj.str_pic_CurrentPicFullPath) & "\folder.jpg") AndAlso strucGnOptObj.intCurDir_HasDiscsN > 0 Then

                        ' Disc subfolders are visited only when folder.jpg is now in place and
                        ' intCurDir_HasDiscsN is above 0.
                        objDirs = Nothing

                        If Directory.Exists(DoRemoveFilenameRetPath(strucGnOptObj.str_pic_CurrentPicFullPath)) Then
                            ' Each subfolder path passes through DoRetWinPath, and objDirs grows
                            ' by one element per folder with ReDim Preserve. It stays Nothing when
                            ' there are no subfolders, which the check below relies on.
                            strDirs = Array.ConvertAll(Directory.GetDirectories(DoRemoveFilenameRetPath(strucGnOptObj.str_pic_CurrentPicFullPath)), AddressOf DoRetWinPath)
                            For Each strDir In strDirs
                                If objDirs Is Nothing Then
                                    ReDim objDirs(0)
                                    objDirs(0) = New DirectoryInfo(strDir)
                                Else
                                    ReDim Preserve objDirs(objDirs.Length)
                                    objDirs(objDirs.GetUpperBound(0)) = New DirectoryInfo(strDir)
                                End If
                            Next
                        End If

                        If Not objDirs Is Nothing Then
                            For i = 0 To objDirs.GetUpperBound(0)
                                ' Only folders that ProcessAlbumName_IsDirDisc accepts and that
                                ' hold at least one sound file get a copy. A folder.jpg already
                                ' there is never overwritten.
                                blnISDISC = ProcessAlbumName_IsDirDisc(objDirs(i).Name)
                                If blnISDISC Then
                                    intSoundFiles = GetFileCountSoundFilesOnly(objDirs(i).FullName)
                                    If intSoundFiles > 0 AndAlso Not File.Exists(objDirs(i).FullName & "\folder.jpg") Then
                                        File.Copy(strucGnOptObj.str_pic_CurrentPicFullPath, objDirs(i).FullName & "\folder.jpg")
                                    End If
                                End If
                            Next
                        End If

                    End If

                End If

            End If

        Catch ex As Exception
            ' The caption is the form and method name, and the body adds the exception source and
            ' the method that threw.
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Every entry that is reached is marked processed; those with a new
    ''' name are reported, checked for a lock, and have their read-only state recorded and
    ''' optionally cleared. They are then renamed and, when a file exists under the new name,
    ''' tagged. Cancellation stops the loop before the next entry, leaving later entries
    ''' unprocessed. The cover step after the loop still runs when blnProcessCover is set.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim blnREMROO As Boolean, blnERR As Boolean, blnSUCC As Boolean
        Dim strucRet As New strucRenameFileReturn, strucRet2 As New strucRenameFileReturn
        Dim i As Integer

        Try

            ' The option is read once, so the whole pass uses the same setting.
            blnREMROO = strucGnOptObj.blnRemReadOnly

            'rename files
            If Not strucRenameObj.objFiles Is Nothing Then
                For i = 0 To strucRenameObj.objFiles.Length - 1

                    ' Setting e.Cancel makes e.Cancelled True in RunWorkerCompleted, which then
                    ' shows the cancel message.
                    If BackgroundWorker1.CancellationPending Then
                        e.Cancel = True
                        Exit For
                    End If

                    ' Entries with an empty new name are not touched on disk but are still marked
                    ' processed below.
                    If strucRenameObj.objFiles(i).str_File_NewName <> "" Then

                        ' The value passed is the entry index, not a percentage; ProgressChanged
                        ' turns it into one.
                        BackgroundWorker1.ReportProgress(i)

                        ' The lock state is stored on the entry so the completion handler can
                        ' explain a failure.
                        blnERR = FileIsOpen(strucRenameObj.objFiles(i).str_File_OldFullPath)
                        strucRenameObj.objFiles(i).blnFileIsLocked = blnERR

                        If blnERR = False Then
                            'file is not locked

                            'READ ONLY
                            blnSUCC = GetReadOnlyAttribute(strucRenameObj.objFiles(i).str_File_OldFullPath)
                            ' Stored before any removal attempt, so it reflects the file's
                            ' original attribute; blnSUCC is then reused for the removal result.
                            strucRenameObj.objFiles(i).blnFileIsReadyOnly = blnSUCC

                            If blnSUCC And blnREMROO Then
                                blnSUCC = ProcessRemoveReadOnlyAttribute(strucRenameObj.objFiles(i).str_File_OldFullPath)
                            End If

                            ' The comparison ignores case. When old and new paths match that way,
                            ' the rename goes through a temporary ".entropy" name. For example,
                            ' "track.mp3" to "Track.mp3" becomes "Track.mp3.entropy" and then
                            ' "Track.mp3".
                            If (strucRenameObj.objFiles(i).str_File_OldPath & "\" & strucRenameObj.objFiles(i).str_File_NewName).ToLower <> strucRenameObj.objFiles(i).str_File_OldFullPath.ToLower Then
                                strucRet = ProcessApplyRenameFiles_File(strucRenameObj.objFiles(i).str_File_OldFullPath, strucRenameObj.objFiles(i).str_File_NewName)
                            Else
                                strucRet = ProcessApplyRenameFiles_File(strucRenameObj.objFiles(i).str_File_OldFullPath, strucRenameObj.objFiles(i).str_File_NewName & ".entropy")
                                ' If the first step failed the second is skipped, and the failure
                                ' from the first step is what gets recorded.
                                If strucRet.blnERROR Then GoTo NextFile
                                strucRet = ProcessApplyRenameFiles_File(strucRenameObj.objFiles(i).str_File_OldPath & "\" & strucRenameObj.objFiles(i).str_File_NewName & ".entropy", strucRenameObj.objFiles(i).str_File_NewName)
                            End If

' Both rename paths join here to store the last rename result on the entry.
NextFile:
                            strucRenameObj.objFiles(i).strucRenFRet_blnERROR = strucRet.blnERROR
                            strucRenameObj.objFiles(i).strucRenFRet_strErr_msg = strucRet.strErr_msg

                        End If

                        ' Checked apart from the rename result, so an entry whose file already
                        ' carried the new name is tagged even when it is locked.
                        If File.Exists(strucRenameObj.objFiles(i).str_File_OldPath & "\" & strucRenameObj.objFiles(i).str_File_NewName) Then

                            ' The extension is matched exactly against lowercase "mp3"; every
                            ' other extension is recorded as an unsupported-format tag error.
                            If strucRenameObj.objFiles(i).strExtension = "mp3" Then
                                strucRet2 = ProcessApplyRenameFiles_FileID3(strucRenameObj.objFiles(i).str_File_OldPath & "\" & strucRenameObj.objFiles(i).str_File_NewName, i)
                            Else
                                strucRet2.blnERROR = True
                                strucRet2.strErr_msg = "File format not supported: " & strucRenameObj.objFiles(i).strExtension
                            End If

                            strucRenameObj.objFiles(i).strucRenFRet_ID3_blnERROR = strucRet2.blnERROR
                            strucRenameObj.objFiles(i).strucRenFRet_ID3_strErr_msg = strucRet2.strErr_msg

                        End If

                    End If

                    ' Resetting both results keeps the next entry from inheriting this entry's
                    ' error flags or messages.
                    strucRenameObj.objFiles(i).blnPROCESSED = True
                    strucRet = Nothing
                    strucRet2 = Nothing

                Next

                'copy cover to subdirs
                If strucGnOptObj.blnProcessCover Then ProcessCover()

            End If

        Catch ex As Exception
            ' This runs on the worker's thread, so the bar is hidden through the form's thread.
            Me.Invoke(New MethodInvoker(Sub() Me.prgPER.Visible = False))
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' ProgressPercentage carries the 0-based file index, shown 1-based in the label. For index 4
    ''' of 10 the label reads "Processing file 5/10", and the bar is CInt(4/10*100) = 40, then
    ''' lowered by 1 to 39. Index 0 stays at 0.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(sender As System.Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged

        Me.lblRenProcess.Text = "Processing file " & e.ProgressPercentage + 1 & "/" & strucRenameObj.objFiles.Length
        Me.prgPER.Value = CInt(e.ProgressPercentage / strucRenameObj.objFiles.Length * 100)
        If Me.prgPER.Value > 0 Then Me.prgPER.Value = Me.prgPER.Value - 1
        ' Repaints the status strip at once so the label and bar update between files.
        Me.stsMAIN.Refresh()

    End Sub

    ''' <summary>
    ''' Runs on the form thread after DoWork. It sets blnRenameComplete for Timer1 and finds, for
    ''' each entry, the list row whose Tag equals the entry's old name. There it writes the Renamed
    ''' text and Action icon and, on success, moves the Tag to the new name. Any failure sets
    ''' blnHASERR, which picks the report text after the album directory is handled.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        Dim i As Integer, j As Integer, blnHASERR As Boolean

        Try

            ' Timer1_Tick reads this flag to restore the buttons and cursor.
            Me.blnRenameComplete = True

            'toon rename response per bestand
            blnHASERR = False
            If Not strucRenameObj.objFiles Is Nothing Then

                'alle bestanden
                For i = 0 To strucRenameObj.objFiles.Length - 1

                    If strucRenameObj.objFiles(i).str_File_NewName <> "" Then

                        ' The outcome is judged by whether a file now exists under the new name,
                        ' not only by the stored rename result.
                        If File.Exists(strucRenameObj.objFiles(i).str_File_OldPath & "\" & strucRenameObj.objFiles(i).str_File_NewName) Then

                            'new FILE exists
                            For j = 0 To lstMAIN.Items.Count - 1

                                If strucRenameObj.objFiles(j).blnPROCESSED Then

                                    If lstMAIN.Items(j).Tag = strucRenameObj.objFiles(i).str_File_OldName Then

                                        'new file exists modified
                                        If strucRenameObj.objFiles(i).strucRenFRet_ID3_blnERROR Then
                                            'file renamed, but ID3 tag write failured
                                            lstMAIN.Items(j).SubItems("Renamed").Text = "File renamed successfully; ID3-tag write failed: " & strucRenameObj.objFiles(i).strucRenFRet_ID3_strErr_msg
                                            ListView_SetSubItemImageIndex(lstMAIN.Handle, i, lstMAIN.Columns("Action").Index, 1)
                                            ' The Tag moves to the new name so later lookups by
                                            ' Tag find the renamed file.
                                            lstMAIN.Items(j).Tag = strucRenameObj.objFiles(i).str_File_NewName
                                            blnHASERR = True
                                        Else
                                            lstMAIN.Items(j).SubItems("Renamed").Text = "File renamed successfully"
                                            ListView_SetSubItemImageIndex(lstMAIN.Handle, i, lstMAIN.Columns("Action").Index, 0)
                                            lstMAIN.Items(j).Tag = strucRenameObj.objFiles(i).str_File_NewName
                                        End If

                                        ' Stops at the first row whose Tag matches, so duplicate
                                        ' Tags beyond it are left unchanged.
                                        Exit For

                                    End If

                                Else

                                    If lstMAIN.Items(j).Tag = strucRenameObj.objFiles(i).str_File_OldName Then

                                        'new file exists not modified
                                        lstMAIN.Items(j).SubItems("Renamed").Text = "File rename failed: File was not processed"
                                        ListView_SetSubItemImageIndex(lstMAIN.Handle, j, lstMAIN.Columns("Action").Index, 1)
                                        blnHASERR = True

                                        Exit For

                                    End If
                                End If
                            Next

                        Else

                            For j = 0 To lstMAIN.Items.Count - 1

                                'old file not renamed
                                If strucRenameObj.objFiles(j).blnPROCESSED Then

                                    If lstMAIN.Items(j).Tag = strucRenameObj.objFiles(i).str_File_OldName Then

                                        'old file not renamed processed
                                        If strucRenameObj.objFiles(i).blnFileIsLocked Then

                                            lstMAIN.Items(j).SubItems("Renamed").Text = "File rename failed: File is locked by another application"
                                            blnHASERR = True

                                        ElseIf strucRenameObj.objFiles(i).blnFileIsReadyOnly Then

                                            lstMAIN.Items(j).SubItems("Renamed").Text = "File rename failed: File is read-only"
                                            blnHASERR = True

                                        Else

                                            ' This generic failure does not set blnHASERR itself;
                                            ' the check after the inner loop sets it from
                                            ' strucRenFRet_blnERROR.
                                            lstMAIN.Items(j).SubItems("Renamed").Text = "File rename failed: " & strucRenameObj.objFiles(i).strucRenFRet_strErr_msg

                                        End If

                                        ListView_SetSubItemImageIndex(lstMAIN.Handle, i, lstMAIN.Columns("Action").Index, 1)

                                        Exit For

                                    End If

                                Else

                                    'old file not renamed not processed
                                    If lstMAIN.Items(j).Tag = strucRenameObj.objFiles(i).str_File_OldName Then

                                        If lstMAIN.Items(j).Tag = strucRenameObj.objFiles(i).str_File_OldName Then

                                            lstMAIN.Items(j).SubItems("Renamed").Text = "File rename failed: File was not processed"
                                            ListView_SetSubItemImageIndex(lstMAIN.Handle, j, lstMAIN.Columns("Action").Index, 1)
                                            blnHASERR = True
                                            Exit For

                                        End If

                                    End If

                                End If

                            Next

                        End If

                    Else

                        'filename not valid
                        For j = 0 To lstMAIN.Items.Count - 1

                            If lstMAIN.Items(j).Tag = strucRenameObj.objFiles(i).str_File_OldName Then

                                lstMAIN.Items(j).SubItems("Renamed").Text = "File rename failed: Filename is not valid"
                                ListView_SetSubItemImageIndex(lstMAIN.Handle, i, lstMAIN.Columns("Action").Index, 1)
                                blnHASERR = True

                                Exit For

                            End If

                        Next

                    End If

                    ' Catches rename errors that none of the branches above flagged.
                    If strucRenameObj.objFiles(i).strucRenFRet_blnERROR Then blnHASERR = True

                Next

            End If

            ' Refits the columns to the new status texts.
            Me.lstMAIN.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

            'album directory renamen
            If strucRenameObj.str_Album_OldFullPath <> strucRenameObj.str_Album_NewFullPath Then

                'filesystemtree updaten
                strucGnOptObj.blnDoNotUpdateList = True
                ' blnDoNotUpdateList is True only while the drives reload and the new album path
                ' plus the current disc folder name is located.
                Me.dirTrView.LoadDrives()
                Me.dirTrView.FindNode(strucRenameObj.str_Album_NewFullPath & "\" & strucRenameObj.str_Album_CurrentDiscFolderName)
                strucGnOptObj.blnDoNotUpdateList = False

            End If

            ' An existing new path means the album folder already has its new name, so only file
            ' results are reported.
            If Directory.Exists(strucRenameObj.str_Album_NewFullPath) Then
                'reeds eerder hernoemd

                If blnHASERR Then
                    Me.lblReport.Text = "Errors occurred while renaming files of album '" & strucRenameObj.str_Album_NewName & "'."
                Else
                    Me.lblReport.Text = "Files of album '" & strucRenameObj.str_Album_NewName & "' rename success."
                End If

            Else
                'nog niet eerder hernoemd

                Microsoft.VisualBasic.FileIO.FileSystem.RenameDirectory(strucRenameObj.str_Album_OldFullPath, strucRenameObj.str_Album_NewName)

                ' FileSystem.RenameDirectory takes a bare new name, not a path, so success is
                ' confirmed by checking the expected full path afterwards.
                If Not Directory.Exists(strucRenameObj.str_Album_NewFullPath) Then
                    'rename failed

                    MessageBox.Show("Files and album directory rename failed.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                ElseIf blnHASERR Then

                    Me.lblReport.Text = "Errors occurred while renaming files of album '" & strucRenameObj.str_Album_NewName & "'."

                Else

                    Me.lblReport.Text = "Album '" & strucRenameObj.str_Album_NewName & "' rename success."

                End If

            End If

            ' A cancelled run overrides whatever report text was set above.
            If e.Cancelled Then
                Me.lblReport.Text = "Renaming task cancelled by user."
            End If

            'dispose renameroo
            strucRenameObj = Nothing

            ' strucRenameObj has been reset to its default above, so the next rename must build it
            ' again.
            Me.lblRenProcess.Text = ""
            Me.prgPER.Visible = False

        Catch ex As Exception
            ' The bar is hidden even on failure so it does not stay on screen.
            Me.prgPER.Visible = False
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' While a rename runs, the first tick disables the buttons and shows the wait cursor once,
    ''' guarded by blnNOTIFIED. Once blnRenameComplete is set, the buttons come back and the timer
    ''' stops; blnNOTIFIED is not reset here.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        If blnRenameComplete Then
            ProcessButtonsRunning(True)
            Me.Cursor = Cursors.Default
            Me.Timer1.Stop()
        ElseIf blnNOTIFIED = False Then
            ProcessButtonsRunning(False)
            Me.Cursor = Cursors.WaitCursor
            blnNOTIFIED = True
        End If

    End Sub

#End Region

#Region "mnu ctx"

    ''' <summary>
    ''' Reloads the selected folder with False, unlike mnuReadMisID3, which passes True.
    ''' </summary>
    Private Sub btnCapParen_Click(sender As System.Object, e As System.EventArgs) Handles btnCapParen.Click

        LoadFilesIntoLstr(Me.dirTrView.SelectedPath, False)

    End Sub

    ''' <summary>
    ''' Renames the selected directory to the edited label. A Nothing label means the edit ended
    ''' without a change, and nothing happens. An empty label or one with a character Windows
    ''' forbids in names is rejected, and the node reopens for editing. The strDirRen fields must
    ''' already hold the old name, the parent path ending in a separator, and the old tag.
    ''' </summary>
    Private Sub dirTrView_AfterLabelEdit(sender As Object, e As System.Windows.Forms.NodeLabelEditEventArgs) Handles dirTrView.AfterLabelEdit

        Dim strTmpNodeLabel As String

        Try

            If Not e.Label Is Nothing Then

                If e.Label.Length > 0 Then

                    strTmpNodeLabel = e.Label

                    If strTmpNodeLabel.IndexOfAny(New Char() {"/"c, "?"c, "<"c, ">"c, "\"c, ":"c, "*"c, "|"c, Chr(34)}) = -1 Then

                        ' A label that differs from the old name only in case is renamed through
                        ' the temporary name "_1_", since a direct rename to the same name
                        ' ignoring case would not change it.
                        If strucGnOptObj.strDirRenOldName.ToLower = e.Label.ToLower Then
                            'bugfix: only case difference

                            Microsoft.VisualBasic.FileIO.FileSystem.RenameDirectory(Me.dirTrView.SelectedPath, "_1_")
                            ' The parent path is joined to the names without adding a separator,
                            ' so strDirRenOldPathParent must end in one.
                            Microsoft.VisualBasic.FileIO.FileSystem.RenameDirectory(strucGnOptObj.strDirRenOldPathParent & "_1_", e.Label)

                            ' The node's Tag becomes the new full path, and RenameNodeRefresh
                            ' carries the change from the old tag to the new path.
                            Me.dirTrView.SelectedNode.Tag = strucGnOptObj.strDirRenOldPathParent & e.Label
                            Me.dirTrView.RenameNodeRefresh(strucGnOptObj.strDirRenOldTag, strucGnOptObj.strDirRenOldPathParent & e.Label)

                        Else

                            'rename directory
                            Microsoft.VisualBasic.FileIO.FileSystem.RenameDirectory(Me.dirTrView.SelectedPath, e.Label)

                            Me.dirTrView.SelectedNode.Tag = strucGnOptObj.strDirRenOldPathParent & e.Label
                            Me.dirTrView.RenameNodeRefresh(strucGnOptObj.strDirRenOldTag, strucGnOptObj.strDirRenOldPathParent & e.Label)

                        End If

                    Else

                        ' Cancel the label edit action, inform the user, and 
                        ' place the node in edit mode again.

                        e.CancelEdit = True
                        MessageBox.Show("Invalid tree node label.", "Node Label Edit", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        e.Node.BeginEdit()

                    End If

                Else

                    ' Cancel the label edit action, inform the user, and 
                    ' place the node in edit mode again.

                    e.CancelEdit = True
                    MessageBox.Show("Invalid tree node label. The label cannot be blank.", "Node Label Edit", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    e.Node.BeginEdit()

                End If

            End If

        Catch ex As Exception
            ' Cancelling on any exception keeps the node label in step with the directory on disk.
            e.CancelEdit = True
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class
