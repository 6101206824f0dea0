' Connects the main form's directory tree, cover picture and menu events to processing routines
' elsewhere in the form. Changing the selected directory clears the manual-edit state and OCR text
' held in the shared option structures, then reloads the file list, unless the do-not-update flag
' is set. The cover picture can be switched to another file from a context menu, resolved against
' either the picture's own folder or the selected directory. The OCR command hands the selected
' path to an OCR dialog, then passes the returned lines to ProcessDir through the clipboard fields
' of the options and refills the list.
Imports System.ComponentModel
Imports System.IO
Imports tessnet2
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "c) MODULE LEVEL STRUCTURES & VARIABLES & CONSTANTS"

#End Region

#Region "d) PROPERTIES"
    
#End Region

#Region "e) EVENT-HANDLERS"
    Private Sub dirTrView_DirectoryPathChanged(ByVal sender As Object, ByVal Path As String) Handles dirTrView.DirectoryPathChanged

        ' When blnDoNotUpdateList is True, a path change leaves the edit state, report label and
        ' list untouched.
        If strucGnOptObj.blnDoNotUpdateList = False Then

            'First, reset the lstProp:
            strucManuEditObj.objEntry = Nothing
            ' The edit state is emptied before LoadFiles runs, so no entry, artist, title, track
            ' or path from the previous folder remains selected.
            strucManuEditObj.blnApplyToAllArtists = False
            strucManuEditObj.strCurrentArtist = ""
            strucManuEditObj.strCurrentFileName = ""
            strucManuEditObj.strCurrentTitle = ""
            strucManuEditObj.strCurrentTrack = ""
            strucManuEditObj.strFilePathOnly = ""
            ' The OCR text is cleared too, because ProcessOCR reads this field after its dialog
            ' closes.
            strucGnOptObj.str_OCR_String = ""

            lblReport.Text = ""
            lblReport.ForeColor = Color.Black

            Call LoadFiles(True)

        End If

    End Sub
    Private Sub dirTrView_miDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dirTrView.miDelete_Click
        Call ProcessDeleteDir()
    End Sub
    Private Sub dirTrView_miRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dirTrView.miRename_Click
        Call ProcessRenameDirectory()
    End Sub
    Private Sub mnu_opt_lists_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_opt_lists.Click
        Call ProcessManageList()
    End Sub
    Private Sub mnu_ctx_inet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_ctx_inet.Click
        ProcessStartBrowser()
    End Sub
    Private Sub dirTrView_miSplitDir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dirTrView.miSplitDir_Click
        ProcessSplitSubDirs()
    End Sub
    Private Sub mnu_ctx_fileprop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnu_ctx_fileprop.Click
        ProcessProp()
    End Sub
    Private Sub mnu_AlwRdID3_Click(sender As Object, e As EventArgs) Handles mnu_AlwRdID3.Click

        ' Checking this item unchecks mnuReadMisID3, so the two cannot both be on; unchecking it
        ' leaves the other item alone. The list is reloaded either way so the new choice takes
        ' effect.
        If mnu_AlwRdID3.Checked Then
            mnuReadMisID3.Checked = False
        End If

        'Reload Files
        Call LoadFilesIntoLstr(dirTrView.SelectedPath, True)

    End Sub
    Private Sub picCOV_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles picCOV.DoubleClick
        ' The viewer opens modally only when a picture is loaded, and is disposed afterwards
        ' unless it has already been disposed.
        If picCOV.Image IsNot Nothing Then
            Dim frmCOV_obj As New frmCOV
            Call frmCOV_obj.ShowDialog()
            If frmCOV_obj.IsDisposed = False Then
                frmCOV_obj.Dispose()
            End If
        End If
    End Sub
    Private Sub picCOV_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picCOV.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The menu appears on right-click only when the folder has disc subfolders or the list
            ' has files; the file combo is dropped down at once so a picture can be picked
            ' immediately.
            If strucGnOptObj.blnCurDir_HasDiscs = True Or lstMAIN.Items.Count > 0 Then
                ctx_mnu_picCOV.Show(picCOV, New Point(e.X, e.Y))
                ctx_mnu_OthFls.ComboBox.DroppedDown = True
            End If
        End If
    End Sub
    Private Sub ctx_mnu_OthFls_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctx_mnu_OthFls.SelectedIndexChanged

        Try
            ' When the shown picture came from a parent folder, the chosen file is looked up
            ' beside that picture rather than in the selected directory.
            If strucGnOptObj.bln_pic_CurrentPicIsFromParentFolder Then
                '------ Load Current Folder First (Disc/CD)
                Dim strTarget As String = ""
                ' Rebuilds the picture's folder by joining every segment but the last. Example:
                ' C:\Music\Album\cover.jpg splits into four parts; indices 0 to 2 give
                ' C:\Music\Album, and the chosen name is then appended.
                Dim strTARGETDIR() As String = strucGnOptObj.str_pic_CurrentPicFullPath.Split("\")
                For i As Integer = 0 To strTARGETDIR.GetUpperBound(0) - 1 Step 1
                    If i = 0 Then
                        strTarget = strTARGETDIR(i)
                    Else
                        strTarget &= "\" & strTARGETDIR(i)
                    End If
                Next
                strTarget &= "\" & ctx_mnu_OthFls.SelectedItem
                ' A missing file is skipped silently, leaving the current picture and tooltip in
                ' place.
                If File.Exists(strTarget) = True Then
                    picCOV.Image = GetImageCopy(strTarget)

                    ttPicCOV.RemoveAll()
                    ' RemoveAll drops the old tip first; the new one shows file name, pixel size
                    ' and formatted file size.
                    ttPicCOV.SetToolTip(picCOV, "Right-click to change picture. Current file: " & strTarget.Substring(strTarget.LastIndexOf("\") + 1) & " (" & picCOV.Image.Width & "x" & picCOV.Image.Height & "); filesize: " & GetFileSizeFormatted(strTarget))
                    ' Only this branch stores the picture's folder in Tag; the current-directory
                    ' branch leaves Tag as it was.
                    picCOV.Tag = DoRemoveFilenameRetPath(strTarget)

                    ' Saving the new full path keeps later picks resolving against this same
                    ' folder.
                    strucGnOptObj.str_pic_CurrentPicFullPath = strTarget
                End If

            Else
                'Current Directory
                Dim strTARGETFILE As String = dirTrView.SelectedPath & "\" & ctx_mnu_OthFls.SelectedItem
                If File.Exists(strTARGETFILE) = True Then

                    picCOV.Image = GetImageCopy(strTARGETFILE)
                    ttPicCOV.RemoveAll()
                    ttPicCOV.SetToolTip(picCOV, "Right-click to change picture. Current file: " & strTARGETFILE.Substring(strTARGETFILE.LastIndexOf("\") + 1) & " (" & picCOV.Image.Width & "x" & picCOV.Image.Height & "); filesize: " & GetFileSizeFormatted(strTARGETFILE))

                    strucGnOptObj.str_pic_CurrentPicFullPath = strTARGETFILE
                End If
            End If

        Catch ex As Exception
            ' The message shows the error text plus its source and failing method, titled with
            ' form and method name; the cursor is reset in case it was changed.
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ' On Error Resume Next lets each resize line run even if an earlier one fails. The picture
        ' sits 100 px left of grpDIR's right edge, and both text boxes are 200 px narrower than
        ' the group.
        On Error Resume Next
        picCOV.Left = grpDIR.Width - 100
        txtArtist.Width = grpDIR.Width - 200
        txtTitle.Width = grpDIR.Width - 200
    End Sub
    Private Sub ctx_mnu_picCOV_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctx_mnu_picCOV.LostFocus
        ctx_mnu_picCOV.Hide()
    End Sub
    Private Sub mnu_opt_clipboard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnu_opt_clipboard.Click
        ProcessTracksFromClipboard()
    End Sub

    Private Sub ProcessOCR()

        Try
            ' Nothing happens when the list is empty; the selected path is placed in the shared
            ' structure before the dialog opens.
            If lstMAIN.Items.Count > 0 Then
                strucGnOptObj.str_OCR_CurrentPath = dirTrView.SelectedPath
                Dim frmOCR_obj As New frmOCR
                Dim dlgOCR As Windows.Forms.DialogResult = frmOCR_obj.ShowDialog()
                If dlgOCR = Windows.Forms.DialogResult.OK Then
                    Cursor = Cursors.WaitCursor

                    Dim strIN As String = strucGnOptObj.str_OCR_String
                    ' Splits on CRLF or LF so each recognized line becomes one entry;
                    ' StringSplitOptions.None keeps empty lines. Example: "A - B" CRLF, LF, "C -
                    ' D" gives three entries, the middle one empty.
                    Dim strOUT() As String = strIN.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
                    ' Most options mirror the toolbar toggles and menu checks; blnDisposeCache
                    ' False and blnProcessRepairXdash True are fixed for this path.
                    Dim OPT As stucOptions = Nothing
                    OPT.blnDisposeCache = False
                    OPT.blnReverseArtistTitle = btnToggleAT.Checked
                    OPT.blnMoveFeatToArtist = btnFeat.Checked
                    OPT.blnTrackAutoDetect = mnuOPT_DashTrNo.Checked
                    OPT.blnProcessRepairXdash = True
                    OPT.blnSplitDashSpaces = btnDashSpace.Checked
                    OPT.blnSplitDashNoSpaces = btnDashNoSpace.Checked
                    OPT.blnParenthesesContentIsArtist = btnCapParen.Checked
                    OPT.blnReadID3instead = mnu_AlwRdID3.Checked

                    ' The OCR lines travel through the clipboard fields of the options record; the
                    ' local array reference is then released.
                    OPT.blnReadFromClipboard = True
                    OPT.arrClipboardCollection = strOUT
                    strOUT = Nothing

                    ' An empty artist box passes an empty string, otherwise its text is passed.
                    ' strFPA is both passed in and replaced by the result.
                    If txtArtist.Text = "" Then
                        strFPA = ProcessDir(dirTrView.SelectedPath, OPT, mnuReadMisID3.Checked, strFPA, "")
                    Else
                        strFPA = ProcessDir(dirTrView.SelectedPath, OPT, mnuReadMisID3.Checked, strFPA, txtArtist.Text)
                    End If

                    ' The list is refilled through the cache loader instead of rereading the
                    ' directory, then columns are sized to their content.
                    Call LoadFilesIntoLstr_LoadFromCache()

                    lstMAIN.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

                    Me.Cursor = Cursors.Default

                ElseIf dlgOCR = Windows.Forms.DialogResult.Cancel Then
                End If
                ' The dialog is disposed after either result, but not when an exception skips this
                ' line.
                If frmOCR_obj.IsDisposed = False Then frmOCR_obj.Dispose()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub mnu_opt_OCR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnu_opt_OCR.Click
        ProcessOCR()
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
    End Sub

#End Region

#Region "f) FUNCTIONS & SUBS"
    
#End Region

#Region "g) WINAPI"

    ''' <summary>
    ''' Sequential layout with automatic charset matches the native list-view item record for
    ''' marshalling; lpszText is marshalled as a platform string pointer.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Friend Structure LVITEM
        Friend mask As Integer
        Friend iItem As Integer
        Friend subItem As Integer
        Friend state As Integer
        Friend stateMask As Integer
        <MarshalAs(UnmanagedType.LPTStr)> Friend lpszText As String
        Friend cchTextMax As Integer
        Friend iImage As Integer
        Friend lParam As IntPtr
        Friend iIndent As Integer
    End Structure
#End Region

End Class
