' Fills and edits the form's main file list from a per-file cache held in
' strFPA.objFilePropObjArray, and loads cover art for the current folder. LoadFilesIntoLstr
' gathers toolbar and menu options and has ProcessDir rebuild the cache.
' LoadFilesIntoLstr_LoadFromCache then turns each cache entry into a row. Rows and cache entries
' are tied together by the row's Tag, which holds the entry's strInputputFileName, and the toggle,
' ID3 and start methods find their entry or file through it. Cell lookups by key, such as
' SubItems("Title"), rely on the names given to the cells when rows are built.
' ProcessCheckDirectoryWrite returns False on an exception, and every other method reports its own
' exceptions in a message box.
Imports System.IO
Imports ID3_EXT
Imports MP3_Reverse_Entropy.modFunctions
Imports MP3_Reverse_Entropy.clsNewDirectory
Imports MP3_Reverse_Entropy.clsCtrlDirTrView
Imports System.ComponentModel.Design
Imports System.Runtime.InteropServices
Imports System.Reflection

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region
#Region "Test new"
    ''' <summary>
    ''' Swaps artist and title for the first selected row. The Title cell text is run through
    ''' ProcessArtist and stored as the cache entry's edited artist, and the Artist cell text goes
    ''' through ProcessTitle into the edited title. When either helper reports blnERROR, the raw
    ''' cell text is kept instead, and both edited flags are set either way.
    ''' </summary>
    Private Sub ProcessApplyManualToggle()
        Try
            Dim intSel As Int32 = 0
            ' Every entry in SelectedItems is selected, so intSel ends at 0 whenever something is
            ' selected. Only that first row is swapped.
            For intSel = 0 To lstMAIN.SelectedItems.Count - 1
                If lstMAIN.SelectedItems.Item(intSel).Selected Then
                    Exit For
                End If
            Next

            If lstMAIN.SelectedItems.Count > 0 Then
                Dim intIdxOnFPA As Int32

                Dim strucRet As modFunctions.strucOutputARTTIL = Nothing
                Dim strucRetII As modFunctions.strucOutputARTTIL = Nothing

                ' The entry is found by matching the row's Tag against strInputputFileName, and
                ' Exit For leaves intIdxOnFPA at the match. With no match, the loop ends with
                ' intIdxOnFPA equal to Count, which the check below relies on.
                For intIdxOnFPA = 0 To strFPA.objFilePropObjArray.Count - 1
                    If strFPA.objFilePropObjArray(intIdxOnFPA).strInputputFileName = lstMAIN.SelectedItems.Item(intSel).Tag Then
                        strucRet = ProcessArtist(lstMAIN.SelectedItems.Item(intSel).SubItems("Title").Text)
                        If strucRet.blnERROR Then
                            strFPA.objFilePropObjArray(intIdxOnFPA).strArtistEdited = lstMAIN.SelectedItems.Item(intSel).SubItems("Title").Text
                        Else
                            strFPA.objFilePropObjArray(intIdxOnFPA).strArtistEdited = strucRet.strOutput
                        End If
                        strFPA.objFilePropObjArray(intIdxOnFPA).blnArtistEdited = True

                        ' btnCapParen.Checked is the same toggle that a full reload stores as
                        ' blnParenthesesContentIsArtist.
                        strucRetII = ProcessTitle(lstMAIN.SelectedItems.Item(intSel).SubItems("Artist").Text, btnCapParen.Checked)
                        If strucRetII.blnERROR Then
                            strFPA.objFilePropObjArray(intIdxOnFPA).strTitleEdited = lstMAIN.SelectedItems.Item(intSel).SubItems("Artist").Text
                        Else
                            strFPA.objFilePropObjArray(intIdxOnFPA).strTitleEdited = strucRetII.strOutput
                        End If
                        strFPA.objFilePropObjArray(intIdxOnFPA).blnTitleEdited = True
                        Exit For
                    End If
                Next
                strucRet = Nothing
                strucRetII = Nothing

                ' The cells are written back from the cache, so the list shows the processed
                ' values rather than the raw swapped text. A row with no cache entry is left as it is.
                If intIdxOnFPA < strFPA.objFilePropObjArray.Count Then
                    lstMAIN.SelectedItems.Item(intSel).SubItems("Artist").Text = strFPA.objFilePropObjArray(intIdxOnFPA).strArtistEdited
                    lstMAIN.SelectedItems.Item(intSel).SubItems("Title").Text = strFPA.objFilePropObjArray(intIdxOnFPA).strTitleEdited
                End If
            End If
            ' Columns are resized even when nothing was selected or no cache entry matched.
            lstMAIN.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)


            ' btnEdit follows the selection, so it is disabled whenever no row is selected.
            If lstMAIN.SelectedItems.Count > 0 Then
                btnEdit.Enabled = True
            Else
                btnEdit.Enabled = False
            End If
        Catch ex As Exception
            ' The message shows the error text followed by its source and failing method in
            ' brackets, and the caption is the form name and method name.
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "Start process"
    ''' <summary>
    ''' Opens the first selected file through DoStartWithOpener. The path is the tree's selected
    ''' folder joined by a backslash to the row's Tag, which holds the bare file name set when rows
    ''' are built. With nothing selected, nothing happens.
    ''' </summary>
    Private Sub ProcessStartProcess()
        Try
            If lstMAIN.SelectedItems.Count > 0 Then
                DoStartWithOpener(dirTrView.SelectedPath & "\" & lstMAIN.SelectedItems(0).Tag)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs a Google search on the first selected row's file name. The Tag is encoded with
    ''' URLPathEncode before being appended after q=, and the address is handed to
    ''' DoStartWithOpener.
    ''' </summary>
    Private Sub ProcessStartBrowser()
        Try
            If lstMAIN.SelectedItems.Count > 0 Then
                DoStartWithOpener("http://www.google.com/search?q=" & URLPathEncode(CStr(lstMAIN.SelectedItems(0).Tag)))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "Try touching a written folder"
    ''' <summary>
    ''' Tests whether a folder can be changed by renaming it to its own name plus .entropy and
    ''' straight back, returning False if either rename throws. The test only runs when
    ''' strucGnOptObj.blnCheckFolderLock is set; otherwise the method returns True without touching
    ''' the folder.
    ''' </summary>
    Public Function ProcessCheckDirectoryWrite(strPath As String) As Boolean
        Try
            If strucGnOptObj.blnCheckFolderLock Then
                Dim strNewDirPath As String = strPath
                ' Doubled backslashes are collapsed first, and the last element of the split is
                ' the folder's own name, which RenameDirectory takes as the new name. For example,
                ' C:\\Music\\Album becomes C:\Music\Album, which is renamed to Album.entropy and
                ' then back to Album.
                strNewDirPath = strNewDirPath.Replace("\\", "\")
                Dim strDirOnly As String() = strNewDirPath.Split("\")
                FileIO.FileSystem.RenameDirectory(strNewDirPath, strDirOnly(strDirOnly.GetUpperBound(0)) & ".entropy")
                'Try renaming it back
                FileIO.FileSystem.RenameDirectory(strNewDirPath & ".entropy", strDirOnly(strDirOnly.GetUpperBound(0)))
            End If
            Return True
        Catch ex As Exception
            ' The exception itself is dropped, so callers only see False.
            Return False
        End Try
    End Function
#End Region
#Region "Load files into listview"
    ''' <summary>
    ''' Builds one row per cached entry and adds them all with a single AddRange. Each value is
    ''' placed by its column's Index, the sub item a ListView shows under that column, so a
    ''' user-reordered layout still shows each value under its own header.
    ''' </summary>
    Private Sub LoadFilesIntoLstr_LoadFromCache()
        Try
            ' The array starts with one empty slot. Slot 0 is filled without growing the array,
            ' and each later row adds one slot first. If slot 0 is still Nothing at the end, no
            ' row was built and AddRange is skipped.
            Dim lViewItemsColl(0) As ListViewItem

            If lstMAIN.Items.Count <> 0 Then
                lstMAIN.Items.Clear()
            End If

            ' With no cache, the list is only cleared, and ProcessApplyManualEdit is not called.
            If strFPA.objFilePropObjArray IsNot Nothing Then
                Dim intFP As Int32
                For intFP = 0 To strFPA.objFilePropObjArray.Length - 1
                    If strFPA.objFilePropObjArray(intFP).blnError = False Then
                        If lViewItemsColl(0) IsNot Nothing Then ReDim Preserve lViewItemsColl(lViewItemsColl.GetUpperBound(0) + 1)
                        Dim sItem As System.Windows.Forms.ListViewItem = Nothing
                        Dim intSubItems As Int32 = 0
                        ' intSubItems runs from 0 to 5, one pass per column. The column at
                        ' Index 0 becomes the row's main text and the rest are added as sub items
                        ' in column order, which a ListView keeps when the headers are dragged.
                        Do
                            If intSubItems = 0 Then
                                If lstMAIN.Columns("CurrentFilename").Index = 0 Then
                                    sItem = New System.Windows.Forms.ListViewItem(New String(strFPA.objFilePropObjArray(intFP).strInputputFileName.ToArray))
                                    ' Naming each cell lets other methods read it by key, for
                                    ' example SubItems("Title"). The cell under the Action column
                                    ' is named Renamed, not Action.
                                    sItem.Name = "Current filename"
                                ElseIf lstMAIN.Columns("Track").Index = 0 Then
                                    ' A value is shown only when its found flag is set; otherwise
                                    ' the cell is empty whatever the string holds.
                                    sItem = New System.Windows.Forms.ListViewItem(If(strFPA.objFilePropObjArray(intFP).blnTrackFound, New String(strFPA.objFilePropObjArray(intFP).strTrack.ToArray), ""))
                                    sItem.Name = "Track"
                                ElseIf lstMAIN.Columns("Artist").Index = 0 Then
                                    sItem = New System.Windows.Forms.ListViewItem(If(strFPA.objFilePropObjArray(intFP).blnArtistFound, New String(strFPA.objFilePropObjArray(intFP).strArtist.ToArray), ""))
                                    sItem.Name = "Artist"
                                ElseIf lstMAIN.Columns("Title").Index = 0 Then
                                    sItem = New System.Windows.Forms.ListViewItem(If(strFPA.objFilePropObjArray(intFP).blnTitleFound, New String(strFPA.objFilePropObjArray(intFP).strTitle.ToArray), ""))
                                    sItem.Name = "Title"
                                ElseIf lstMAIN.Columns("Extension").Index = 0 Then
                                    sItem = New System.Windows.Forms.ListViewItem(If(strFPA.objFilePropObjArray(intFP).blnExtension, New String(strFPA.objFilePropObjArray(intFP).strExtension.ToArray), ""))
                                    sItem.Name = "Extension"
                                ElseIf lstMAIN.Columns("Action").Index = 0 Then
                                    sItem = New System.Windows.Forms.ListViewItem(New String("".ToArray))
                                    sItem.Name = "Renamed"
                                End If
                                ' Mono does not name SubItems(0) by the row's Name as Windows does.
                                sItem.SubItems(0).Name = sItem.Name
                                ' The Tag always keeps the input file name, whichever column
                                ' leads, because every lookup between a row and the cache goes
                                ' through it.
                                sItem.Tag = strFPA.objFilePropObjArray(intFP).strInputputFileName
                                ' The tooltip always shows the file size, formatted from the
                                ' entry's strDirectoryPath, and adds the bit rate only when it is
                                ' not empty.
                                If strFPA.objFilePropObjArray(intFP).strBitRate <> "" Then
                                    sItem.ToolTipText = "File size: " & GetFileSizeFormatted(strFPA.objFilePropObjArray(intFP).strDirectoryPath) & "; Bit rate: " & strFPA.objFilePropObjArray(intFP).strBitRate
                                Else
                                    sItem.ToolTipText = "File size: " & GetFileSizeFormatted(strFPA.objFilePropObjArray(intFP).strDirectoryPath)
                                End If
                            Else
                                If lstMAIN.Columns("CurrentFilename").Index = intSubItems Then
                                    sItem.SubItems.Add(strFPA.objFilePropObjArray(intFP).strInputputFileName).Name = "Current filename"
                                ElseIf lstMAIN.Columns("Track").Index = intSubItems Then
                                    If strFPA.objFilePropObjArray(intFP).blnTrackFound Then
                                        sItem.SubItems.Add(strFPA.objFilePropObjArray(intFP).strTrack).Name = "Track"
                                    Else
                                        sItem.SubItems.Add("").Name = "Track"
                                    End If
                                ElseIf lstMAIN.Columns("Artist").Index = intSubItems Then
                                    If strFPA.objFilePropObjArray(intFP).blnArtistFound Then
                                        sItem.SubItems.Add(strFPA.objFilePropObjArray(intFP).strArtist).Name = "Artist"
                                    Else
                                        sItem.SubItems.Add("").Name = "Artist"
                                    End If
                                ElseIf lstMAIN.Columns("Title").Index = intSubItems Then
                                    If strFPA.objFilePropObjArray(intFP).blnTitleFound Then
                                        sItem.SubItems.Add(strFPA.objFilePropObjArray(intFP).strTitle).Name = "Title"
                                    Else
                                        sItem.SubItems.Add("").Name = "Title"
                                    End If
                                ElseIf lstMAIN.Columns("Extension").Index = intSubItems Then
                                    If strFPA.objFilePropObjArray(intFP).blnExtension Then
                                        sItem.SubItems.Add(strFPA.objFilePropObjArray(intFP).strExtension).Name = "Extension"
                                    Else
                                        sItem.SubItems.Add("").Name = "Extension"
                                    End If
                                ElseIf lstMAIN.Columns("Action").Index = intSubItems Then
                                    sItem.SubItems.Add("").Name = "Renamed"
                                End If
                            End If
                            intSubItems += 1
                        Loop While intSubItems <= 5
                        ' The finished row goes into the last slot, which is either slot 0 or the
                        ' slot just added.
                        lViewItemsColl(lViewItemsColl.GetUpperBound(0)) = (sItem)
                    Else
                        If lViewItemsColl(0) IsNot Nothing Then ReDim Preserve lViewItemsColl(lViewItemsColl.GetUpperBound(0) + 1)
                        ' An entry with blnError gets a plain row: its output file name, then
                        ' ERROR followed by the error message. This row gets no Tag and no cell
                        ' names.
                        Dim sItem As New System.Windows.Forms.ListViewItem(New String(strFPA.objFilePropObjArray(intFP).strOutputFileName.ToArray))
                        sItem.SubItems.Add("ERROR" & strFPA.objFilePropObjArray(intFP).strErrorMessage)
                        lViewItemsColl(lViewItemsColl.GetUpperBound(0)) = (sItem)
                    End If
                Next

                If lViewItemsColl(0) IsNot Nothing Then
                    lstMAIN.Items.AddRange(lViewItemsColl)
                End If

                ' ProcessApplyManualEdit runs only after the rows are in the list.
                ProcessApplyManualEdit()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the cache for strPath with the current options and redraws the list.
    ''' blnDisposeCache is passed on, but the two rules below can override it.
    ''' </summary>
    Private Sub LoadFilesIntoLstr(strPath As String, blnDisposeCache As Boolean)
        Dim strucOpt As stucOptions = Nothing

        Try
            Me.Cursor = Cursors.WaitCursor

            strucOpt.blnDisposeCache = blnDisposeCache
            ' blnReverseArtistTitle is only assigned further down, so this compares the menu state
            ' with the field's starting value from the reset above. A mismatch forces the cache to
            ' be dropped.
            If strucOpt.blnReverseArtistTitle <> mnuOPT_DashTrNo.Checked Then
                strucOpt.blnDisposeCache = True
            End If
            ' A non-empty str_OCR_String takes precedence over both earlier settings and keeps the
            ' cache.
            If strucGnOptObj.str_OCR_String <> "" Then
                strucOpt.blnDisposeCache = False
            End If

            ' Options are read from the toolbar buttons and menu items at the moment of the call.
            ' blnReadFromClipboard is always False on this path.
            strucOpt.blnReverseArtistTitle = btnToggleAT.Checked
            strucOpt.blnMoveFeatToArtist = btnFeat.Checked
            strucOpt.blnTrackAutoDetect = mnuOPT_DashTrNo.Checked
            strucOpt.blnProcessRepairXdash = True 'always for now
            strucOpt.blnSplitDashSpaces = btnDashSpace.Checked 'dash_space
            strucOpt.blnSplitDashNoSpaces = btnDashNoSpace.Checked 'nodash_space
            strucOpt.blnParenthesesContentIsArtist = btnCapParen.Checked
            strucOpt.blnReadID3instead = mnu_AlwRdID3.Checked 'use ID3v1 tag instead; useful for compilations
            strucOpt.blnReadFromClipboard = False

            ' ProcessDir receives the current strFPA, and its result replaces it. The artist box
            ' text is passed as the last argument, and an empty box passes an empty string.
            If txtArtist.Text = "" Then
                strFPA = ProcessDir(strPath, strucOpt, mnuReadMisID3.Checked, strFPA, "")
            Else
                strFPA = ProcessDir(strPath, strucOpt, mnuReadMisID3.Checked, strFPA, txtArtist.Text)
            End If

            ' The rows are rebuilt from the new cache before the columns are sized to their
            ' content.
            LoadFilesIntoLstr_LoadFromCache()

            lstMAIN.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region
#Region "Load cover art"
    ''' <summary>
    ''' Picks a cover picture for a folder, shows it in picCOV, and lists every JPG in that folder
    ''' in ctx_mnu_OthFls so another can be chosen. For a disc folder with no picture of its own, it
    ''' tries the album's parent folder once. blnREFRESH forces a reload. Without it, moving into a
    ''' disc folder whose parent's picture is already shown keeps that picture.
    ''' </summary>
    Private Sub ProcessLoadPicture(strPath As String, Optional blnREFRESH As Boolean = False)
        Dim ttPicCOV2 As System.Windows.Forms.ToolTip = New ToolTip()

        Try
            Dim strPicFilePathFromCOVfld As String = ""
            Dim strPicFilePath As String = ""
            Dim strPicFilePathFromParentCOVFolder As String = ""
            Dim str As String
            Dim strSplit() As String
            Dim intLongestItm As Integer = 0

            If Not blnREFRESH Then 'if we're not refreshing, but moving between folders
                If strucGnOptObj.blnCurDir_IsDisc Then
                    ' picCOV.Tag holds the folder the shown picture came from when that folder has
                    ' discs. A match means the parent's picture is already on screen, so nothing
                    ' is reloaded.
                    If strucGnOptObj.strAlbumPathParentWhenIsDisc = picCOV.Tag Then
                        strucGnOptObj.bln_pic_CurrentPicIsFromParentFolder = True
                        Exit Sub
                    End If
                End If
            End If

            Dim str_In_Called_Dir As String = strPath
            Dim bln_In_WentFromDiscToParentDir As Boolean = False

            ' The flag is cleared here and set again at the end only if the picture came from the
            ' parent.
            strucGnOptObj.bln_pic_CurrentPicIsFromParentFolder = False

' This label is the retry point for the parent folder. bln_In_WentFromDiscToParentDir ensures the
' jump back to it happens at most once.
LoadPictureFromCalledDir:
            ' Files are scanned only when the folder has discs or the list holds rows; otherwise
            ' no picture is chosen here. Array.ConvertAll passes each path through DoRetWinPath.
            If strucGnOptObj.blnCurDir_HasDiscs Or lstMAIN.Items.Count > 0 Then
                Dim allfiles() As String = Array.ConvertAll(Directory.GetFiles(str_In_Called_Dir), AddressOf DoRetWinPath) 'load files
                ctx_mnu_OthFls.Items.Clear()
                Dim curFile() As String = Nothing
                For Each fname As String In allfiles
                    ' The extension is the text after the last dot, lowercased, so Cover.JPG
                    ' counts too. A name without a dot is compared whole.
                    strSplit = fname.Split(".")
                    str = strSplit(strSplit.GetUpperBound(0))
                    str = str.ToLower
                    If str = "jpg" Then 'find a file with this extension
                        ' The checks run on the full lowercased path. A path containing folder
                        ' wins even over an earlier match, while front, frontal and cover apply
                        ' only when nothing is chosen yet. For example, with a.jpg, Front.jpg and
                        ' z.jpg in the folder, Front.jpg is chosen.
                        If fname.ToLower.IndexOf("folder") > -1 Then 'if it has the word folder in it, give it the most weight
                            strPicFilePathFromCOVfld = fname
                        End If
                        If strPicFilePathFromCOVfld = "" Then
                            If fname.ToLower.IndexOf("front") > -1 Then 'else try front
                                strPicFilePathFromCOVfld = fname
                            End If
                            If strPicFilePathFromCOVfld = "" And fname.ToLower.IndexOf("frontal") > -1 Then 'else try front
                                strPicFilePathFromCOVfld = fname
                            End If
                            If strPicFilePathFromCOVfld = "" And fname.ToLower.IndexOf("cover") > -1 Then 'else try cover
                                strPicFilePathFromCOVfld = fname
                            End If
                        End If
                        curFile = fname.Split("\")
                        ctx_mnu_OthFls.Items.Add(curFile(curFile.GetUpperBound(0)))
                        If curFile(curFile.GetUpperBound(0)).Length > intLongestItm Then
                            intLongestItm = curFile(curFile.GetUpperBound(0)).Length
                        End If
                        ' Every JPG overwrites this value, so it ends as the last one scanned. It
                        ' is the fallback when no keyword matched: with only a.jpg and z.jpg
                        ' scanned in that order, z.jpg is used.
                        strPicFilePathFromParentCOVFolder = fname
                    End If
                Next fname
                ' The width allows 6 pixels per character of the longest name, and the height 20
                ' per listed picture. For example, a 12-character name gives 72.
                If curFile IsNot Nothing Then ctx_mnu_OthFls.Size = New Size(intLongestItm * 6, ctx_mnu_OthFls.Items.Count * 20)
                If Not strPicFilePathFromCOVfld = "" Then
                    strPicFilePath = strPicFilePathFromCOVfld
                Else
                    strPicFilePath = strPicFilePathFromParentCOVFolder
                End If
                ' With more than one picture listed, the entry whose name equals the chosen file's
                ' name is selected, marking the current choice.
                If ctx_mnu_OthFls.Items.Count > 1 And Not strPicFilePath = "" Then
                    Dim lastPicSelectedInCtx() As String = strPicFilePath.Split("\")
                    For a As Integer = 0 To ctx_mnu_OthFls.Items.Count - 1
                        If ctx_mnu_OthFls.Items.Item(a) = lastPicSelectedInCtx(lastPicSelectedInCtx.GetUpperBound(0)) Then
                            ctx_mnu_OthFls.SelectedIndex = a
                        End If
                    Next a
                End If
            End If
            If Not strPicFilePath = "" Then
                ' picCOV gets the image returned by GetImageCopy. The old tooltip is cleared, then
                ' set with the file name, pixel size and formatted file size.
                picCOV.Image = GetImageCopy(strPicFilePath)
                ttPicCOV.RemoveAll()
                ttPicCOV.SetToolTip(picCOV, "Right-click to change picture. Current file: " & strPicFilePath.Substring(strPicFilePath.LastIndexOf("\") + 1) & " (" & CStr(picCOV.Image.Width) & "x" & CStr(picCOV.Image.Height) & "); filesize: " & GetFileSizeFormatted(strPicFilePath))
                ' Only folders with discs are recorded in picCOV.Tag, and that is what the early
                ' exit for disc folders compares against.
                If strucGnOptObj.blnCurDir_HasDiscs Then
                    picCOV.Tag = str_In_Called_Dir
                End If
                strucGnOptObj.str_pic_CurrentPicFullPath = strPicFilePath
            Else
                ' A disc folder whose parent is known and not yet tried jumps back to the scan
                ' with the parent folder. Otherwise, the picture and the stored path are cleared.
                If strucGnOptObj.blnCurDir_IsDisc And Not strucGnOptObj.strAlbumPathParentWhenIsDisc = "" And Not bln_In_WentFromDiscToParentDir Then
                    str_In_Called_Dir = strucGnOptObj.strAlbumPathParentWhenIsDisc
                    bln_In_WentFromDiscToParentDir = True
                    GoTo LoadPictureFromCalledDir
                End If
                picCOV.Image = Nothing
                strucGnOptObj.str_pic_CurrentPicFullPath = ""
            End If
            If bln_In_WentFromDiscToParentDir Then strucGnOptObj.bln_pic_CurrentPicIsFromParentFolder = True
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
#Region "Header"
#End Region
#Region "Read missing elements given readID3 setting"
    ''' <summary>
    ''' Fills the Track, Artist and Title cells of the single selected row from the file's ID3 tag,
    ''' read with clsID3_EXT from the cache entry's strDirectoryPath. With blnOnlyEmptyFields, only
    ''' empty cells are filled, and only with non-empty tag values. Without it, each of the three
    ''' cells is overwritten and becomes empty where the tag has no value. Only the list cells
    ''' change here, not the cache entry.
    ''' </summary>
    Private Sub ProcessReadID3MissingManual(blnOnlyEmptyFields As Boolean)
        Dim objID3 As clsID3_EXT = New clsID3_EXT
        Dim blnID3extRet As Boolean
        Dim strucReadRet As strucRet = Nothing

        Try
            Me.Cursor = Cursors.WaitCursor
            If lstMAIN.Items.Count > 0 Then
                ' Nothing happens unless exactly one row is selected, and the loop then just takes
                ' that row's Index.
                If lstMAIN.SelectedItems.Count = 1 Then
                    Dim intSel As Int32
                    Dim intSelIdx As Int32
                    For intSel = 1 To lstMAIN.SelectedItems.Count
                        intSelIdx = lstMAIN.SelectedItems(intSel - 1).Index
                    Next

                    Dim intIdxOnFPA As Int32 = -1
                    Dim intFP As Int32
                    For intFP = 0 To strFPA.objFilePropObjArray.GetUpperBound(0)
                        If lstMAIN.Items.Item(intSelIdx).Tag = strFPA.objFilePropObjArray(intFP).strInputputFileName Then
                            intIdxOnFPA = intFP
                            Exit For
                        End If
                    Next
                    ' With no matching cache entry, the cursor is restored and the method leaves
                    ' the Try at once, so the columns are not resized.
                    If intIdxOnFPA = -1 Then Me.Cursor = Cursors.Default : Exit Try

                    strucReadRet = objID3.Read(strFPA.objFilePropObjArray(intIdxOnFPA).strDirectoryPath)
                    ' A read that reports blnERROR leaves every cell unchanged.
                    If strucReadRet.blnERROR Then
                        blnID3extRet = False
                    Else
                        blnID3extRet = True
                    End If
                    If blnID3extRet Then
                        If blnOnlyEmptyFields Then 'if only empty wants to fill in empty fields with data available; otherwise replace them with data that is empty (or nulls)
                            If lstMAIN.Items.Item(intSelIdx).SubItems.Item("Track").Text = "" Then
                                ' TrackNum is checked against Nothing rather than an empty string,
                                ' then converted with CStr.
                                If objID3.TrackNum IsNot Nothing Then
                                    lstMAIN.Items.Item(intSelIdx).SubItems.Item("Track").Text = CStr(objID3.TrackNum)
                                End If
                            End If
                        Else
                            If objID3.TrackNum IsNot Nothing Then
                                lstMAIN.Items.Item(intSelIdx).SubItems.Item("Track").Text = CStr(objID3.TrackNum)
                            Else
                                lstMAIN.Items.Item(intSelIdx).SubItems.Item("Track").Text = ""
                            End If
                        End If
                        If blnOnlyEmptyFields Then 'if only empty wants to fill in empty fields with data available; otherwise replace them with data that is empty (or nulls)
                            If lstMAIN.Items.Item(intSelIdx).SubItems.Item("Artist").Text = "" Then
                                If Not objID3.Artist = "" Then
                                    lstMAIN.Items.Item(intSelIdx).SubItems.Item("Artist").Text = objID3.Artist
                                End If
                            End If
                        Else
                            If Not objID3.Artist = "" Then
                                lstMAIN.Items.Item(intSelIdx).SubItems.Item("Artist").Text = objID3.Artist
                            Else
                                lstMAIN.Items.Item(intSelIdx).SubItems.Item("Artist").Text = ""
                            End If
                        End If
                        If blnOnlyEmptyFields Then 'if only empty wants to fill in empty fields with data available; otherwise replace them with data that is empty (or nulls)
                            If lstMAIN.Items.Item(intSelIdx).SubItems.Item("Title").Text = "" Then
                                If Not objID3.Title = "" Then
                                    lstMAIN.Items.Item(intSelIdx).SubItems.Item("Title").Text = objID3.Title
                                ElseIf Not objID3.Title = "" Then
                                    lstMAIN.Items.Item(intSelIdx).SubItems.Item("Title").Text = objID3.Title
                                End If
                            End If
                        Else
                            If Not objID3.Title = "" Then
                                lstMAIN.Items.Item(intSelIdx).SubItems.Item("Title").Text = objID3.Title
                            Else
                                lstMAIN.Items.Item(intSelIdx).SubItems.Item("Title").Text = ""
                            End If
                        End If
                    End If
                End If
            End If

            lstMAIN.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

            objID3 = Nothing
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' A StackTrace built here has the current method as frame 0, which gives the same
            ' caption as MethodBase.GetCurrentMethod in the other handlers.
            Dim st As StackTrace = New StackTrace(True)
            Dim cMeth As MethodBase = st.GetFrame(0).GetMethod()
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & cMeth.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region
End Class
