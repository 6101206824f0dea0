Imports System.Runtime.InteropServices
Imports MP3_Reverse_Entropy.modFunctions
Imports MP3_Reverse_Entropy.CtrImpersonator
Imports MP3_Reverse_Entropy.modGraphics

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "ELROLIA: Declarations"

    ''' <summary>
    ''' The message number depends on the platform character size: 1 selects the ANSI form and 2
    ''' selects the Unicode form. The LVITEM text layout must match the chosen form.
    ''' </summary>
    Friend Shared ReadOnly LVM_GETITEM As Integer = IIf(Marshal.SystemDefaultCharSize = 1, LVM_GETITEMA, LVM_GETITEMW)
    Friend Shared ReadOnly LVM_SETITEM As Integer = IIf(Marshal.SystemDefaultCharSize = 1, LVM_SETITEMA, LVM_SETITEMW)

#End Region

#Region "ELROLIA: ListView Control"

    Friend Shared Function ListView_GetItem(ByVal hwnd As IntPtr, _
                                            ByRef lvi As LVITEM) As Boolean
        ' LVM_GETITEM and LVM_SETITEM return nonzero on success, so zero maps to False.
        Return SendMessage(hwnd, LVM_GETITEM, IntPtr.Zero, lvi) <> 0
    End Function

    Friend Shared Function ListView_SetItem(ByVal hwnd As IntPtr, _
                                            ByRef lvi As LVITEM) As Boolean
        Return SendMessage(hwnd, LVM_SETITEM, IntPtr.Zero, lvi) <> 0
    End Function

    Friend Shared Sub ListView_SetSubItemImageIndex(ByVal hwnd As IntPtr, _
                                                    ByVal index As Integer, _
                                                    ByVal subItemIndex As Integer, _
                                                    ByVal imageIndex As Integer)
        Dim lvi As LVITEM = New LVITEM()
        lvi.iItem = index
        lvi.subItem = subItemIndex
        lvi.iImage = imageIndex
        ' With only LVIF_IMAGE in the mask, the control reads or writes iImage alone, and text and
        ' state are untouched.
        lvi.mask = LVIF_IMAGE
        ListView_SetItem(hwnd, lvi)
    End Sub

    Friend Shared Function ListView_GetSubItemImageIndex(ByVal hwnd As IntPtr, _
                                                         ByVal index As Integer, _
                                                         ByVal subItemIndex As Integer) As Integer
        Dim lvi As LVITEM = New LVITEM()
        lvi.iItem = index
        lvi.subItem = subItemIndex
        lvi.mask = LVIF_IMAGE
        ' Returns -1 when the item or subitem cannot be read.
        If ListView_GetItem(hwnd, lvi) Then Return lvi.iImage
        Return -1
    End Function

#End Region

#Region "ELROLIA: Subroutine"

    Private Sub LoadFiles(ByVal blnDisposeCache As Boolean)
        'ELROLIA: Loads files once the Choose a directory dialog's OK button is clicked, or if the "Don't ask again" option is selected
        'each time the program starts. It also processes the album information in the text box fields.
        'This sub is specifically tailored to files that can be read by UltraID3Lib.UltraID3's Read() method.

        Try
            If dirTrView.SelectedPath IsNot Nothing Then
                'ELROLIA: Display the directory [and file] info in the main form's status bar
                ToolStripStatusLabel1.Text = dirTrView.SelectedPath & " [" & GetFileCount(dirTrView.SelectedPath) & " files]"
                'ELROLIA: ..., the number of detected sound files (physical count of the files, not the number of files detected by Windows),...
                ToolStripStatusLabel2.Text = "Sound files: " & GetFileCountSoundFilesOnly(dirTrView.SelectedPath)

                'ELROLIA: Then delegate the processing of album tags,... 
                ProcessAlbumInfo(True)

                'ELROLIA: ..., the loading of the files into the ListView control...
                LoadFilesIntoLstr(dirTrView.SelectedPath, blnDisposeCache)
                'ELROLIA: ..., further processing of album tags (we have to do this twice: 
                'ELROLIA: place at the top before files are loaded to inbuilt string pattern recognition to assist with the track info pattern recognition;
                'ELROLIA: place at the bottom AFTER the files have been loaded (and the GUI is clean) to load the data in that makes for the most complete
                'ELROLIA: tag information blank or partiallly filled.)...
                ProcessAlbumInfo(False)

                'ELROLIA: ..., the fetching of the attached picture, if any (obviously run separately as it does not concern UltraID3Lib or the rename
                'ELROLIA: functionality at all)...
                ProcessLoadPicture(dirTrView.SelectedPath, False)

                'ELROLIA: Set GUI according to processing results
                If GetFileCountSoundFilesOnly(dirTrView.SelectedPath) > 0 Then
                    ' The sound-file count is scanned from disk again here rather than reused from
                    ' the status bar.
                    ProcessYesSNDFiles()
                Else
                    ProcessNoSNDFiles()
                End If
            Else
                'ELROLIA: If the user selects [Cancel] at the Browse For Folder dialog
                ToolStripStatusLabel1.Text = ""
                ' Cancel leaves SelectedPath as Nothing. The status bar is blanked and the fields
                ' are locked through ProcessNoSNDFiles.
                ToolStripStatusLabel2.Text = ""

                'ELROLIA: Set GUI according to processing results
                ProcessNoSNDFiles()
            End If

            'ELROLIA: [EXPERIMENTAL]
            ProcessApplyManualEdit()
            'ELROLIA: [/EXPERIMENTAL]
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ProcessAutoFillAlbInfo(ByVal blnLOCK_DISC_NO As Boolean)
        'ELROLIA: Auto-fill (or not) album info tags. It involves a lot of data manipulation before getting the album data, 
        'thanks to disc tags,...

        Try
            'ELROLIA: If there are no disc subdirectories, then switch off the option to input disctag manually
            If blnLOCK_DISC_NO Then txtDISC.Text = "" : txtDISC.Enabled = False Else txtDISC.Text = "" : txtDISC.Enabled = True
            'ELROLIA: If there is chosen to force input album tags for the discs, then check that the album tags would not be conflicting
            'ELROLIA: with the album tags of the subsequent directories that are about to be processed. If there is no information entered 
            '(because the usercontrol would have been cleared completely when it is loaded with a different parent album directory),
            '(so that the next call for auto fill would replicate/copy the album tags of the next parent folder), then ...
            If strucGnOptObj.blnUSER_INPUT_ALBUMINFO Then
                ' User-entered album info survives only while strAlbumPathParentWhenIsDisc equals
                ' str_alb_OriginalAlbumTitlePlusArtist. Even then, it is dropped when both the new
                ' title and the new artist are empty. In every other case the flag is cleared, and
                ' the folder-name sniff below takes over.
                If strucGnOptObj.strAlbumPathParentWhenIsDisc = strucGnOptObj.str_alb_OriginalAlbumTitlePlusArtist Then
                    If strucGnOptObj.str_alb_NewAlbumTitle = "" Then
                        If strucGnOptObj.str_alb_NewAlbumArtist = "" Then
                            'ELROLIA: ... reset the user input tag variables. This situation occurs when there are multiple disc folders in 1 parent folder,
                            'ELROLIA: AND each folder is a disc folder. There will not be a case where there are multiple disc folders hanging
                            'ELROLIA: off the window ledge, ... 
                            strucGnOptObj.blnUSER_INPUT_ALBUMINFO = False
                        End If
                    End If
                Else
                    strucGnOptObj.blnUSER_INPUT_ALBUMINFO = False
                End If
            End If

            If strucGnOptObj.blnUSER_INPUT_ALBUMINFO Then
                'ELROLIA: ...With the following result, if the user presses [F12] on the control and the values have been set...
                txtArtist.Text = strucGnOptObj.str_alb_NewAlbumArtist
                txtTitle.Text = strucGnOptObj.str_alb_NewAlbumTitle
                txtYear.Text = strucGnOptObj.str_alb_NewAlbumYear
            Else
                'ELROLIA: Determine album tags from folder names
                ProcessAlbumName()
                ' On a sniff error, only the title is taken from the folder name, and artist, year
                ' and disc are emptied.
                If strucGnOptObj.blnAutoAlbErr Then
                    'ELROLIA: In the event of an error, reset everything with the assumption
                    'ELROLIA: that only the album title can be evinced from the folder title.
                    txtTitle.Text = strucGnOptObj.strCurrentDirName
                    txtArtist.Text = ""
                    txtYear.Text = ""
                    txtDISC.Text = ""

                    ' Genre is kept when blnRemGenre is set, so a remembered genre carries over to
                    ' the next folder.
                    If strucGnOptObj.blnRemGenre = False Then txtGenre.Text = ""
                Else
                    If strucGnOptObj.strAlbumArtist <> "" Then
                        Dim objSO As strucOutputARTTIL = ProcessArtist(strucGnOptObj.strAlbumArtist)
                        If objSO.blnERROR Then
                            txtArtist.Text = strucGnOptObj.strAlbumArtist
                        Else
                            txtArtist.Text = objSO.strOutput
                        End If
                        txtArtist.Enabled = True
                    Else
                        ' With no folder artist and an empty list, txtArtist is left exactly as it
                        ' was, neither cleared nor enabled. This happens on the pass that runs
                        ' before files are loaded.
                        If lstMAIN.Items.Count > 0 Then
                            If lstMAIN.Items(0).SubItems.Item("Artist").Text <> "" Then
                                txtArtist.Text = lstMAIN.Items(0).SubItems.Item("Artist").Text
                                txtArtist.Enabled = True
                            Else
                                'ELROLIA: We reset the field as no other mode of auto fill or sniffing below says otherwise.
                                txtArtist.Text = ""
                                txtArtist.Enabled = True
                            End If
                        End If
                    End If

                    If strucGnOptObj.strAlbumTitle <> "" Then
                        'ELROLIA: If the album title and artist are the same, take the album artist as definitive
                        'ELROLIA: and overwrite the album title
                        If strucGnOptObj.strAlbumArtist.ToLower = strucGnOptObj.strAlbumTitle.ToLower Then
                            txtTitle.Text = strucGnOptObj.strAlbumArtist
                        Else
                            Dim objSO As strucOutputARTTIL = ProcessTitle(strucGnOptObj.strAlbumTitle, btnCapParen.Checked)
                            If objSO.blnERROR Then
                                txtTitle.Text = strucGnOptObj.strAlbumTitle
                            Else
                                txtTitle.Text = objSO.strOutput
                            End If
                        End If

                        txtTitle.Enabled = True
                    Else
                        'ELROLIA: We reset the field as no other mode of auto fill or sniffing below says otherwise.
                        txtTitle.Text = ""
                        txtTitle.Enabled = True
                    End If

                    If strucGnOptObj.strAlbumYear <> "" Then
                        txtYear.Text = strucGnOptObj.strAlbumYear
                        txtYear.Enabled = True
                    Else
                        txtYear.Text = ""
                        txtYear.Enabled = True
                    End If

                    If strucGnOptObj.blnCurDir_IsDisc Then
                        ' A disc folder gets a number only if one can be parsed from its name.
                        ' Otherwise the field is left empty but still editable.
                        If ProcessAlbumName_DirDiscNumber(strucGnOptObj.strCurrentDirName) Then
                            txtDISC.Text = strucGnOptObj.strCurDir_DiscNO
                        Else
                            txtDISC.Text = ""
                        End If
                        txtDISC.Enabled = True
                    Else
                        txtDISC.Text = ""
                        'ELROLIA: If the albumis not a Discs album, then DISC No cannot be determined from a parent folder sniff (it is housed in
                        'ELROLIA: subdirectories, as normal) and therefore, cannot be rewritten to the usercontrol. Logically, the fields here would
                        'ELROLIA: not be filled in by previous album information sniffs (it would be filled by the last folder processed if it was
                        'ELROLIA: a Disc folder), so if a Disc album is next invoked, it would not see the previous Disc album No and overwrite it
                        'ELROLIA: in the no data extraction. Hnece, we dont't need to clear the field at any time here
                        If blnLOCK_DISC_NO Then txtDISC.Enabled = False Else txtDISC.Enabled = True
                    End If

                    If strucGnOptObj.blnRemGenre = False Then txtGenre.Text = ""
                    txtGenre.Enabled = True
                End If

                'ELROLIA: Check the new album title for empty parens and brackets
                'ELROLIA: Bool: True: Output to usercontrol
                ProcessAlbumNameFinal(True)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the album fields and locks or unlocks them together. Genre text is still kept when
    ''' blnRemGenre is set, even while locked.
    ''' </summary>
    Private Sub ProcessAutoFillAlbInfo_Empty(ByVal LOCK_TXT As Boolean)
        Try
            txtArtist.Text = ""
            txtTitle.Text = ""
            txtYear.Text = ""
            txtDISC.Text = ""
            If strucGnOptObj.blnRemGenre = False Then txtGenre.Text = ""

            If LOCK_TXT Then
                txtArtist.Enabled = False
                txtTitle.Enabled = False
                txtYear.Enabled = False
                txtDISC.Enabled = False
                txtGenre.Enabled = False
            Else
                txtArtist.Enabled = True
                txtTitle.Enabled = True
                txtYear.Enabled = True
                txtDISC.Enabled = True
                txtGenre.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ProcessAlbumInfo(ByVal blnProcessBeforeLoadingFiles As Boolean)
        'ELROLIA: Processes all album tags. It is a chain of function calls, with each function 'handing over' the record of what
        'ELROLIA: tag information is useful and what can be processed next for maximum accuracy in naming files.

        Try
            'ELROLIA: (0) Are there sub-directories (assume they are album directories)...?
            Dim obj_dirs() As System.IO.DirectoryInfo = Nothing
            ' If the selected path no longer exists, obj_dirs stays Nothing and the folder is
            ' treated as having no subfolders.
            If IO.Directory.Exists(dirTrView.SelectedPath) Then
                Dim array_dirs() As String = Array.ConvertAll(IO.Directory.GetDirectories(dirTrView.SelectedPath), AddressOf DoRetWinPath)
                For Each s In array_dirs
                    ' The first directory creates a one-element array, and each later one grows it
                    ' by one.
                    If obj_dirs Is Nothing Then
                        ReDim obj_dirs(0)
                        obj_dirs(0) = New IO.DirectoryInfo(s)
                    Else
                        ReDim Preserve obj_dirs(obj_dirs.GetUpperBound(0) + 1)
                        obj_dirs(obj_dirs.GetUpperBound(0)) = New IO.DirectoryInfo(s)
                    End If
                Next
            End If

            'ELROLIA: (1) If so, are any named *DICS*? If so put in an occurence(s) as an array...

            If obj_dirs Is Nothing Then
                strucGnOptObj.blnSubDirPres = False
            Else
                strucGnOptObj.blnSubDirPres = True
            End If

            Dim array_discs() As String = Nothing
            Dim bln_HasDiscs As Boolean
            Dim intFiles As Integer

            If strucGnOptObj.blnSubDirPres Then
                For i = 0 To obj_dirs.GetUpperBound(0)
                    bln_HasDiscs = ProcessAlbumName_IsDirDisc(obj_dirs(i).Name)
                    If bln_HasDiscs Then
                        intFiles = GetFileCountSoundFilesOnly(obj_dirs(i).FullName)

                        ' A disc-named subfolder counts only if it holds sound files. Empty or
                        ' non-audio disc folders do not make the album multi-disc.
                        If intFiles > 0 Then
                            'ELROLIA: Also, the directories should not just be count based, but contain audio files (this does eliminate disc tags
                            'ELROLIA: from being read (in the event of fitness or other non-music file/dir), but this is promoting accuracy!

                            If array_discs Is Nothing Then ReDim array_discs(0) Else ReDim Preserve array_discs(array_discs.GetUpperBound(0) + 1)
                            array_discs(array_discs.GetUpperBound(0)) = obj_dirs(i).Name
                        End If
                    End If
                Next
            End If
            'ELROLIA: End block (1). array_discs either holds strings or is nothing...

            If array_discs Is Nothing Then
                strucGnOptObj.blnCurDir_HasDiscs = False
            Else
                strucGnOptObj.blnCurDir_HasDiscs = True
            End If

            'ELROLIA: (2) Process the current directory name, for disc/multiple disc info...
            Dim array_CurrentDirName_Splitter() As String = dirTrView.SelectedPath.Split("\")
            ' The last path segment becomes strCurrentDirName, for example "D:\Music\Album\CD1"
            ' gives "CD1". A path ending in a backslash yields an empty name.
            If array_CurrentDirName_Splitter IsNot Nothing Then strucGnOptObj.strCurrentDirName = array_CurrentDirName_Splitter(array_CurrentDirName_Splitter.GetUpperBound(0))
            'ELROLIA: End block (2)

            'ELROLIA: (3) Decide on current folder disc traits, then process the album tags...
            '(i) if there are sub-disc folders in a parent folder, then ...

            If strucGnOptObj.blnCurDir_HasDiscs Then
                ' The count covers qualifying disc subfolders only. For example, CD1 and CD2 with
                ' audio plus an empty CD3 give 2.
                strucGnOptObj.intCurDir_HasDiscsN = array_discs.GetUpperBound(0) + 1
                lblMULTI.Text = "Album with multiple discs detected."
                strucGnOptObj.strAlbumPath = dirTrView.SelectedPath
                ' True locks the disc field, since each disc number belongs to its own subfolder
                ' and not to the parent.
                ProcessAutoFillAlbInfo(True)
                'ELROLIA: Otherwise, if the current folder is not a Discs folder...
            ElseIf (blnProcessBeforeLoadingFiles AndAlso GetFileCountSoundFilesOnly(dirTrView.SelectedPath) > 0) OrElse lstMAIN.Items.Count > 0 Then

                Dim array_CurrentDirName_Splitter2() As String = dirTrView.SelectedPath.Split("\")
                bln_HasDiscs = False
                If array_CurrentDirName_Splitter2 IsNot Nothing Then bln_HasDiscs = ProcessAlbumName_IsDirDisc(array_CurrentDirName_Splitter2(array_CurrentDirName_Splitter2.GetUpperBound(0)))

                If Not bln_HasDiscs Then
                    lblMULTI.Text = "1 disc album"
                    strucGnOptObj.blnCurDir_IsDisc = False
                Else
                    lblMULTI.Text = "Current folder is a disc."
                    strucGnOptObj.blnCurDir_IsDisc = True
                End If

                If strucGnOptObj.blnCurDir_IsDisc Then

                    'ELROLIA: We only need to capture the album directory name once, even if there are multiple disc subdirs as
                    'ELROLIA: they would be similarly named (assume that all the album discs share the same title)...

                    Dim strDiscPath As String = ""
                    ' This rebuilds the parent path without the last folder, for example
                    ' "D:\Music\Album\CD1" gives "D:\Music\Album". The Substring on the next line
                    ' removes the trailing backslash added by the loop.
                    For Q As Integer = 0 To array_CurrentDirName_Splitter2.GetUpperBound(0) - 1
                        strDiscPath &= array_CurrentDirName_Splitter2(Q) & "\"
                    Next
                    strDiscPath = strDiscPath.Substring(0, strDiscPath.Length - 1)
                    ' strAlbumPath must be set before ProcessAutoFillAlbInfo runs, because the
                    ' disc-sniffing code reads it.
                    strucGnOptObj.strAlbumPath = strDiscPath
                    'ELROLIA: strAlbumPath has to be defined here as the variable is accessed by the desmuggify function inside the disc 
                    'ELROLIA: sniffing algorithm
                    If strDiscPath = strucGnOptObj.strAlbumPathParentWhenIsDisc Then
                        'ELROLIA: e.g. /Artist/Album 1 [disc 1]/Disc 1 etc.
                        'ELROLIA: [object continues to be built]...
                        If ProcessAlbumName_DirDiscNumber(strucGnOptObj.strCurrentDirName) Then
                            txtDISC.Text = strucGnOptObj.strCurDir_DiscNO
                            If lstMAIN.Items.Count > 0 Then
                                ' Track numbers are reworked only when the first row's track text
                                ' is exactly three characters long, for example "101". Other
                                ' lengths are left alone here.
                                If lstMAIN.Items.Item(0).SubItems.Item("Track").Text.Length = 3 Then ProcessAddTrackNumbersIncre()
                            End If
                        Else
                            txtDISC.Text = ""
                        End If

                        'ELROLIA: If the disc(s) have the same album name, then ...
                        '(i) proceed with the album information processing to be processed but only run once - at the first discs folder...
                        ProcessAutoFillAlbInfo(False)

                        'ELROLIA: [EXPERIMENTAL: 2011-08-20]
                        If ProcessCheckDirectoryWrite(strucGnOptObj.strAlbumPathParentWhenIsDisc) Then
                            lblReport.Text = ""
                            lblReport.ForeColor = Color.Black
                        Else
                            lblReport.Text = "Warning: Directory rename will probably fail: check folder permissions/lock status."
                            lblReport.ForeColor = Color.Red
                        End If
                        'ELROLIA: [/EXPERIMENTAL: 2011-08-20]

                        If mnuResetTN.Checked = True Then
                            ProcessAddTrackNumbersIncre()
                        End If
                    Else
                        'ELROLIA: i.e.: a new parent album path, with the next disc subfolder of the same album presented for processing.
                        'ELROLIA: [object resets... depends on how much room is stored in the structures for file information] and the parent folder reset...
                        strucGnOptObj.strAlbumPathParentWhenIsDisc = strDiscPath

                        ' The parent path was stored just before this call. A later disc folder
                        ' under the same parent therefore takes the matching branch above, instead
                        ' of starting a new album again.
                        ProcessAutoFillAlbInfo(False)
                        If mnuResetTN.Checked = True Then
                            ProcessAddTrackNumbersIncre()
                        End If
                    End If
                Else
                    'ELROLIA: If the current folder, albeit having >one file, is NOt a disc folder .../

                    Dim array_Tracks() As String = Nothing
                    ' With no rows, array_Tracks is passed on as Nothing.
                    For i = 0 To lstMAIN.Items.Count - 1
                        If i = 0 Then
                            ReDim array_Tracks(0)
                        Else
                            ReDim Preserve array_Tracks(array_Tracks.GetUpperBound(0) + 1)
                        End If
                        array_Tracks(array_Tracks.GetUpperBound(0)) = lstMAIN.Items(i).SubItems.Item("Track").Text
                    Next

                    Dim objIsDirMDisc As IsDirMultipleDiscIn1Dir = ProcessAlbumName_IsDirMultipleDiscIn1Dir(array_Tracks)
                    ' If the multi-disc check reports an error, the folder is handled as a plain
                    ' single-folder album.
                    If objIsDirMDisc.blnERROR Then
                        strucGnOptObj.strAlbumPath = dirTrView.SelectedPath
                        strucGnOptObj.blnMultipleDiscsin1Dir = False
                        ProcessAutoFillAlbInfo(False)
                    Else
                        If objIsDirMDisc.blnMultipleDiscIn1Dir Then
                            strucGnOptObj.blnMultipleDiscsin1Dir = True
                            lblMULTI.Text = "Multiple discs detected in 1 folder: " & objIsDirMDisc.intDiscN & " discs detected. Press F10 to split this folder into CD folders."
                            strucGnOptObj.strAlbumPath = dirTrView.SelectedPath
                            ProcessAutoFillAlbInfo(False)
                        Else
                            strucGnOptObj.blnMultipleDiscsin1Dir = False
                            strucGnOptObj.strAlbumPath = dirTrView.SelectedPath
                            ProcessAutoFillAlbInfo(False)
                        End If
                    End If

                    'ELROLIA: End block (3)
                    'ELROLIA: End analysis (i)

                    If strucGnOptObj.blnMultipleDiscsin1Dir Then
                        ' The split commands follow the multiple-discs-in-one-folder result only
                        ' here. The disc-folder and parent-with-discs branches leave them as they
                        ' were.
                        mnuSplitDirs.Enabled = True
                        dirTrView.miSplitDir.Enabled = True
                    Else
                        mnuSplitDirs.Enabled = False
                        dirTrView.miSplitDir.Enabled = False
                    End If
                End If
            Else
                'ELROLIA: There is no audio files in the folder...
                lblMULTI.Text = "N/A"
                'ELROLIA: Lock the fields
                ProcessAutoFillAlbInfo_Empty(True)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ProcessApplyManualEdit()
        'ELROLIA: Ensures that manually entered strings are applied to the ListView control when invoked after the sniffed strings are loaded in, before 
        'ELROLIA: renaming so the custom information can be renamed to disk.

        Try
            If strucManuEditObj.objEntry IsNot Nothing Then

                'ELROLIA: If the user manually edits the artist/title by double-clicking on a ListView item, then ...
                For I = 0 To strucManuEditObj.objEntry.GetUpperBound(0)

                    ' File properties are only touched while the list has rows. This keeps strFPA
                    ' and lstMAIN updated together.
                    If lstMAIN.Items.Count > 0 Then
                        'ELROLIA: Apply the change to the file properties...
                        For Z = 0 To strFPA.objFilePropObjArray.Count - 1
                            ' Entries match file properties by input file name, and match rows by
                            ' the file name held in the item Tag. An entry whose file is no longer
                            ' loaded changes nothing.
                            If strFPA.objFilePropObjArray(Z).strInputputFileName = strucManuEditObj.objEntry(I).strFileName Then
                                ' An edit flag is raised only when the typed value differs from
                                ' the sniffed value. Typing the same text back leaves the file
                                ' unmarked.
                                If strFPA.objFilePropObjArray(Z).strTrack <> strucManuEditObj.objEntry(I).strNewTrackNumber Then
                                    strFPA.objFilePropObjArray(Z).strTrackEdited = strucManuEditObj.objEntry(I).strNewTrackNumber
                                    strFPA.objFilePropObjArray(Z).blnTrackEdited = True
                                End If

                                If strFPA.objFilePropObjArray(Z).strArtist <> strucManuEditObj.objEntry(I).strNewArtist Then
                                    strFPA.objFilePropObjArray(Z).strArtistEdited = strucManuEditObj.objEntry(I).strNewArtist
                                    strFPA.objFilePropObjArray(Z).blnArtistEdited = True
                                End If

                                If strFPA.objFilePropObjArray(Z).strTitle <> strucManuEditObj.objEntry(I).strNewTitle Then
                                    strFPA.objFilePropObjArray(Z).strTitleEdited = strucManuEditObj.objEntry(I).strNewTitle
                                    strFPA.objFilePropObjArray(Z).blnTitleEdited = True
                                End If
                            End If
                        Next

                        'ELROLIA: Apply the change to the ListView...
                        For Z = 0 To lstMAIN.Items.Count - 1
                            If lstMAIN.Items(Z).Tag = strucManuEditObj.objEntry(I).strFileName Then
                                'ELROLIA: Track edited
                                lstMAIN.Items(Z).SubItems.Item("Track").Text = strucManuEditObj.objEntry(I).strNewTrackNumber
                                'ELROLIA: Artist edited
                                lstMAIN.Items(Z).SubItems.Item("Artist").Text = strucManuEditObj.objEntry(I).strNewArtist
                                'ELROLIA: Title edited
                                lstMAIN.Items(Z).SubItems.Item("Title").Text = strucManuEditObj.objEntry(I).strNewTitle
                                'ELROLIA: Clear renamed columns, as we are only editing strings, not renaming yet
                                lstMAIN.Items(Z).SubItems.Item("Renamed").Text = ""
                                ' The Action icon is reset together with the Renamed text, so the
                                ' row no longer looks renamed after an edit.
                                ListView_SetSubItemImageIndex(lstMAIN.Handle, Z, lstMAIN.Columns("Action").Index, -1)
                            End If
                        Next
                    End If

                    ' blnApplyToAllArtists is one flag for the whole edit set, so this block runs
                    ' once per entry. With several entries, the last entry's artist ends up on
                    ' every file and row.
                    If strucManuEditObj.blnApplyToAllArtists Then
                        'ELROLIA: Apply the change to all artists in all tracks
                        For Z = 0 To strFPA.objFilePropObjArray.Count - 1
                            ' The edited flag is set even where the artist already matches. The
                            ' per-file check above only flags real differences.
                            strFPA.objFilePropObjArray(Z).strArtistEdited = strucManuEditObj.objEntry(I).strNewArtist
                            strFPA.objFilePropObjArray(Z).blnArtistEdited = True
                        Next

                        'ELROLIA: Apply the change to the ListView...
                        For Z = 0 To lstMAIN.Items.Count - 1
                            'ELROLIA: Artist edited
                            lstMAIN.Items(Z).SubItems.Item("Artist").Text = strucManuEditObj.objEntry(I).strNewArtist
                            'ELROLIA: Clear renamed columns, as we are only editing strings, not renaming yet
                            lstMAIN.Items(Z).SubItems.Item("Renamed").Text = ""
                            ListView_SetSubItemImageIndex(lstMAIN.Handle, Z, lstMAIN.Columns("Action").Index, -1)
                        Next
                    End If
                Next
                ' Columns are resized once, after all entries have been applied, to fit the edited
                ' text.
                lstMAIN.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If


            ' The edit button follows the current selection, even when there are no stored edits.
            If lstMAIN.SelectedItems.Count > 0 Then
                btnEdit.Enabled = True
            Else
                btnEdit.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
