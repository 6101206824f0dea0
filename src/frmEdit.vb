''' <summary>
''' A dialog for editing one file's track number, artist and title. It reads the starting values
''' from the shared strucManuEditObj and, on OK, writes them back into that object's objEntry array.
''' Load tags the title box "A" and the artist box "B". The process, case and menu handlers read the
''' tag of the focused control to decide which box to change. When add-replacement is checked, OK
''' can first open frmManageList for a changed field. The TextChanged handlers rewrite typed text at
''' once, removing characters Windows does not allow in file names and non-digits from the track.
''' </summary>
Public Class frmEdit

    Private Sub frmEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form without running Button1's save logic. F5 runs the same routine as
        ' the Process button, and F6 the same as the DeCap button.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.F5 Then
            ProcessProcess()
        ElseIf e.KeyCode = Keys.F6 Then
            ProcessDeCap()
        End If
    End Sub

    Private Sub frmEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' With AcceptButton and CancelButton set, Enter raises Button1.Click and Escape maps
            ' to Button2. The DialogResult values then close the form as OK or Cancel once the
            ' click has been handled.
            Me.AcceptButton = Button1
            Me.CancelButton = Button2
            Button1.DialogResult = Windows.Forms.DialogResult.OK
            Button2.DialogResult = Windows.Forms.DialogResult.Cancel

            ' These are copied from the shared object, so the caller must fill strCurrentFileName,
            ' track, artist and title before showing the form.
            txtCurFN.Text = strucManuEditObj.strCurrentFileName
            txtTrack.Text = strucManuEditObj.strCurrentTrack
            txtArtist.Text = strucManuEditObj.strCurrentArtist
            txtTitle.Text = strucManuEditObj.strCurrentTitle
            chkAppAllArt.Checked = strucManuEditObj.blnApplyToAllArtists
            ' The flag is cleared every time the dialog opens. Button1 sets it again only when
            ' add-replacement is checked and a field was changed.
            strucManuEditObj.blnAddNewReplace = False
            ' The handlers below compare ActiveControl.Tag with these letters. A focused control
            ' with any other tag matches neither case, and those handlers then change nothing.
            txtTitle.Tag = "A"
            txtArtist.Tag = "B"
            System.Windows.Forms.Application.DoEvents()
            ' The title box starts focused, so F5, F6 and the case buttons act on the title until
            ' the user moves focus.
            txtTitle.Focus()
            txtTitle.Select()

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & _
                "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' One frmManageList instance is created before the Try block so that the Finally can
        ' dispose it on every path, including the early Exit Sub.
        Dim objManRep As New frmManageList
        Try
            Dim strReslt() As String

            If chkAddRep.Checked Then
                strucManuEditObj.CALLER = StndrdRplcmntsCaller.EDIT

                ' The shared fields set here tell frmManageList which text to offer and whether it
                ' belongs to the artist. When CompareStrings returns Nothing, the dialog is
                ' skipped.
                If txtArtist.Text <> strucManuEditObj.strCurrentArtist Then
                    'setup for ArtistReplace or Add to standard replace subs
                    strucManuEditObj.blnAddNewReplace = True
                    strucManuEditObj.strAddNewReplaceStr = txtArtist.Text
                    strucManuEditObj.blnAddNewReplaceOnArtist = True

                    strReslt = CompareStrings(txtArtist.Text, strucManuEditObj.strCurrentArtist)
                    If strReslt Is Nothing Then
                        'do nothing
                    Else
                        objManRep.ShowDialog(Me)
                    End If

                End If

                ' If both fields changed, the artist dialog has already closed by this point.
                ' strAddNewReplaceStr and the artist flag are then overwritten with the title's
                ' values.
                If txtTitle.Text <> strucManuEditObj.strCurrentTitle Then
                    'setup for ArtistReplace or Add to standard replace subs
                    strucManuEditObj.blnAddNewReplace = True
                    strucManuEditObj.strAddNewReplaceStr = txtTitle.Text
                    strucManuEditObj.blnAddNewReplaceOnArtist = False

                    strReslt = CompareStrings(txtTitle.Text, strucManuEditObj.strCurrentTitle)
                    If strReslt Is Nothing Then
                        'do nothing
                    Else
                        ' The title dialog gets a fresh instance. The Finally disposes whichever
                        ' instance objManRep holds at the end.
                        objManRep.Dispose()
                        objManRep = New frmManageList
                        objManRep.ShowDialog(Me)
                    End If

                End If

            End If

            ' Linear search by file name. The first match wins, and -1 means the file has no entry
            ' yet. An empty array has upper bound -1, so the loop does not run.
            Dim intLastFound As Integer = -1
            If strucManuEditObj.objEntry Is Nothing Then
                'do nothing
            Else
                For I As Integer = 0 To strucManuEditObj.objEntry.GetUpperBound(0)
                    If strucManuEditObj.objEntry(I).strFileName = strucManuEditObj.strCurrentFileName Then
                        intLastFound = I
                        Exit For
                    End If
                Next
            End If


            ' The existing entry is updated in place. Both branches store the same five fields,
            ' and the flag they test is the value from before this click.
            If intLastFound <> -1 Then
                'edit current
                If strucManuEditObj.blnApplyToAllArtists = False Then
                    strucManuEditObj.objEntry(intLastFound).strFileName = strucManuEditObj.strCurrentFileName
                    strucManuEditObj.objEntry(intLastFound).strFilePathOnly = strucManuEditObj.strFilePathOnly
                    ' The track box is passed through ProcessRetNumOnly again before it is stored,
                    ' the same filter its TextChanged handler applies.
                    strucManuEditObj.objEntry(intLastFound).strNewTrackNumber = ProcessRetNumOnly(txtTrack.Text)
                    strucManuEditObj.objEntry(intLastFound).strNewArtist = txtArtist.Text
                    strucManuEditObj.objEntry(intLastFound).strNewTitle = txtTitle.Text
                Else
                    strucManuEditObj.objEntry(intLastFound).strFileName = strucManuEditObj.strCurrentFileName
                    strucManuEditObj.objEntry(intLastFound).strFilePathOnly = strucManuEditObj.strFilePathOnly
                    strucManuEditObj.objEntry(intLastFound).strNewTrackNumber = ProcessRetNumOnly(txtTrack.Text)
                    strucManuEditObj.objEntry(intLastFound).strNewArtist = txtArtist.Text
                    strucManuEditObj.objEntry(intLastFound).strNewTitle = txtTitle.Text
                End If
                strucManuEditObj.blnApplyToAllArtists = chkAppAllArt.Checked
                Exit Sub
            Else
                If strucManuEditObj.objEntry Is Nothing Then
                    ' The first entry creates a one-element array at index 0.
                    ReDim strucManuEditObj.objEntry(0)
                    strucManuEditObj.objEntry(0).strFileName = strucManuEditObj.strCurrentFileName
                    strucManuEditObj.objEntry(0).strFilePathOnly = strucManuEditObj.strFilePathOnly
                    strucManuEditObj.objEntry(0).strNewTrackNumber = ProcessRetNumOnly(txtTrack.Text)
                    strucManuEditObj.objEntry(0).strNewArtist = txtArtist.Text
                    strucManuEditObj.objEntry(0).strNewTitle = txtTitle.Text
                Else
                    ' The array grows by one. For example, an upper bound of 2 (three entries)
                    ' becomes 3, and each following line re-reads GetUpperBound, so all five
                    ' fields land in the new slot 3.
                    ReDim Preserve strucManuEditObj.objEntry(strucManuEditObj.objEntry.GetUpperBound(0) + 1)
                    strucManuEditObj.objEntry(strucManuEditObj.objEntry.GetUpperBound(0)).strFileName = strucManuEditObj.strCurrentFileName
                    strucManuEditObj.objEntry(strucManuEditObj.objEntry.GetUpperBound(0)).strFilePathOnly = strucManuEditObj.strFilePathOnly
                    strucManuEditObj.objEntry(strucManuEditObj.objEntry.GetUpperBound(0)).strNewTrackNumber = ProcessRetNumOnly(txtTrack.Text)
                    strucManuEditObj.objEntry(strucManuEditObj.objEntry.GetUpperBound(0)).strNewArtist = txtArtist.Text
                    strucManuEditObj.objEntry(strucManuEditObj.objEntry.GetUpperBound(0)).strNewTitle = txtTitle.Text
                End If

            End If

            ' The update branch above stores the same state before its Exit Sub.
            strucManuEditObj.blnApplyToAllArtists = chkAppAllArt.Checked

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & _
                "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            objManRep.Dispose()
        End Try
    End Sub

#Region "Process control"
    Private Sub ProcessProcess()
        'Check current contol focused
        Dim ctrActive As System.Windows.Forms.Control = Me.ActiveControl
        Dim strost As strucOutputARTTIL = Nothing

        ' The title goes through ProcessTitle without the parenthesis option, and the artist
        ' through ProcessArtist. The box keeps its text when the result has blnERROR set.
        If ctrActive.Tag = "A" Then
            strost = ProcessTitle(txtTitle.Text, False)
            If strost.blnERROR = False Then
                txtTitle.Text = strost.strOutput
            End If
        ElseIf ctrActive.Tag = "B" Then
            strost = ProcessArtist(txtArtist.Text)
            If strost.blnERROR = False Then
                txtArtist.Text = strost.strOutput
            End If
        End If
        strost = Nothing
    End Sub
    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        ProcessProcess()
    End Sub
#Region "Capitalization"
   
    ''' <summary>
    ''' Each character is copied unchanged except the first, which is uppercased, and any character
    ''' following a space, apostrophe, hyphen, "(" or ".", which is also uppercased. A lowercase "s"
    ''' after an apostrophe is kept as is. Letters that are already uppercase are never lowered.
    ''' Example: "rock 'n' roll's" becomes "Rock 'N' Roll's".
    ''' </summary>
    Private Function CapitalizeEachWord(ByVal strInputString As String) As String
        'Capitalize firs letter of EVERY word
        Dim strtmpString As String = strInputString
        Dim wrkString As String = ""

        For I As Integer = 0 To strtmpString.Length - 1
            If I <> strtmpString.Length Then
                ' The empty check detects the first pass (I = 0), so Substring(I - 1) is only
                ' reached from I = 1 onward.
                If wrkString = "" Then
                    wrkString = strtmpString.Substring(0, 1).ToUpper
                ElseIf strtmpString.Substring(I - 1, 1) = " " Or _
                    strtmpString.Substring(I - 1, 1) = "'" Or _
                    strtmpString.Substring(I - 1, 1) = "-" Or _
                    strtmpString.Substring(I - 1, 1) = "(" Or _
                    strtmpString.Substring(I - 1, 1) = "." Then
                    If strtmpString.Substring(I - 1, 1) = "'" Then
                        If strtmpString.Substring(I, 1) <> "s" Then
                            wrkString &= (strtmpString.Substring(I, 1).ToUpper)
                        Else
                            wrkString &= (strtmpString.Substring(I, 1))
                        End If
                    Else
                        wrkString &= (strtmpString.Substring(I, 1).ToUpper)
                    End If
                Else
                    wrkString &= (strtmpString.Substring(I, 1))
                End If
            End If

        Next

        strtmpString = wrkString
        ' The result is empty only for empty input, which is returned unchanged.
        If strtmpString = "" Then
            Return strInputString
        Else
            Return strtmpString
        End If
    End Function
#End Region
    ''' <summary>
    ''' The whole focused box is lowercased. CapitalizeEachWord does not lower letters itself, so
    ''' running this first gives a clean base for it.
    ''' </summary>
    Private Sub ProcessDeCap()
        'Check current contol focused
        Dim ctrActive As System.Windows.Forms.Control = Me.ActiveControl

        If ctrActive.Tag = "A" Then
            txtTitle.Text = txtTitle.Text.ToLower
        ElseIf ctrActive.Tag = "B" Then
            txtArtist.Text = txtArtist.Text.ToLower
        End If

    End Sub
    Private Sub btnDeCap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeCap.Click
        ProcessDeCap()
    End Sub

    Private Sub btnCap_First_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCap_First.Click
        'Check current contol focused
        Dim ctrActive As System.Windows.Forms.Control = Me.ActiveControl

        If ctrActive.Tag = "A" Then
            txtTitle.Text = CapitalizeEachWord(txtTitle.Text)
        ElseIf ctrActive.Tag = "B" Then
            txtArtist.Text = CapitalizeEachWord(txtArtist.Text)
        End If
    End Sub

    Private Sub btnCap_all_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCap_all.Click
        'Check current contol focused
        Dim ctrActive As System.Windows.Forms.Control = Me.ActiveControl

        If ctrActive.Tag = "A" Then
            txtTitle.Text = txtTitle.Text.ToUpper
        ElseIf ctrActive.Tag = "B" Then
            txtArtist.Text = txtArtist.Text.ToUpper
        End If
    End Sub

    Private Sub txtTrack_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTrack.TextChanged
        ' Changing Text inside this handler raises TextChanged again. On that second pass the
        ' filtered text equals the box, so no further warning is shown.
        Dim strReslt As String = ProcessRetNumOnly(txtTrack.Text)

        If strReslt <> txtTrack.Text Then
            MessageBox.Show("Invalid character detected. Only digits are allowed.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtTrack.Text = strReslt
        End If
    End Sub

    ''' <summary>
    ''' The menu's Checked state decides the second argument to ProcessTitle. When it is checked,
    ''' the result also goes through ProcessStandardReplacementsCapitalize limited to the title.
    ''' This handler only acts when the title box is focused.
    ''' </summary>
    Private Sub mnuCap_CapParen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCap_CapParen.Click
        'Check current contol focused
        Dim ctrActive As System.Windows.Forms.Control = Me.ActiveControl
        Dim strost As strucOutputARTTIL = Nothing

        If ctrActive.Tag = "A" Then
            If mnuCap_CapParen.Checked Then
                strost = ProcessTitle(txtTitle.Text, True)
                If strost.blnERROR = False Then
                    txtTitle.Text = ProcessStandardReplacementsCapitalize(strost.strOutput, StndrdRplcmntsApplyOn.TITLE_ONLY)
                End If
            Else
                strost = ProcessTitle(txtTitle.Text, False)
                If strost.blnERROR = False Then
                    txtTitle.Text = strost.strOutput
                End If
            End If
            strost = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Uppercases a single character that has a space on both sides, and always works on the title
    ''' box whatever has focus. Example: "x a y" becomes "x A y". A one-letter first or last word is
    ''' left alone, because it lacks a space on one side.
    ''' </summary>
    Private Sub mnuCap_StandAloneLetters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCap_StandAloneLetters.Click
        Dim strProc As String = txtTitle.Text
        For I As Integer = 0 To txtTitle.Text.Length
            If I + 1 < txtTitle.Text.Length Then
                If txtTitle.Text.Substring(I + 1, 1) = " " Then
                    If I > 0 Then
                        If txtTitle.Text.Substring(I - 1, 1) = " " Then
                            ' The text is rebuilt as prefix, then the uppercased character, then
                            ' the rest. The length stays the same, so later indexes in the loop
                            ' remain valid.
                            strProc = txtTitle.Text.Substring(0, I)
                            strProc &= txtTitle.Text.Substring(I, 1).ToUpper
                            strProc &= txtTitle.Text.Substring(I + 1, (txtTitle.Text.Length - I) - 1)
                            txtTitle.Text = strProc
                        End If
                    End If

                End If
            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Checking the box copies the artist shown on frmMain's default instance. Unchecking clears
    ''' the artist only if it still equals that value. Setting Checked to False here raises this
    ''' handler again through its Else branch.
    ''' </summary>
    Private Sub chkAbumArtist_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAbumArtist.CheckedChanged
        If chkAbumArtist.Checked Then
            If My.Forms.frmMain.txtArtist.Text <> "" Then
                txtArtist.Text = My.Forms.frmMain.txtArtist.Text
            Else
                MessageBox.Show("Album Artist was not found.", "Unable to retrive artist information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                chkAbumArtist.Checked = False
            End If
        Else
            If txtArtist.Text = My.Forms.frmMain.txtArtist.Text Then
                txtArtist.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replacements: / and \ become "&amp;", * and | become a space, ? &lt; &gt; and : are removed,
    ''' and a double quote becomes an apostrophe. For example, "AC/DC" becomes "AC&amp;DC".
    ''' </summary>
    Private Sub txtArtist_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtArtist.TextChanged

        Dim ZERROR As Boolean = False
        If txtArtist.Text.IndexOf("/") > -1 Then ZERROR = True
        If txtArtist.Text.IndexOf("\") > -1 Then ZERROR = True
        If txtArtist.Text.IndexOf("*") > -1 Then ZERROR = True
        If txtArtist.Text.IndexOf("|") > -1 Then ZERROR = True
        If txtArtist.Text.IndexOf("?") > -1 Then ZERROR = True
        If txtArtist.Text.IndexOf(">") > -1 Then ZERROR = True
        If txtArtist.Text.IndexOf("<") > -1 Then ZERROR = True
        If txtArtist.Text.IndexOf(Chr(34)) > -1 Then ZERROR = True
        If txtArtist.Text.IndexOf(":") > -1 Then ZERROR = True

        If ZERROR Then
            MessageBox.Show("Invalid character detected:" & vbCrLf & vbCrLf & _
                            "/ \ : | ? > < "" *" & vbCrLf & vbCrLf & _
                            "are not supported by Windows filename convention.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            ' Each assignment raises TextChanged again, so a nested call handles any characters
            ' still left before this sequence continues.
            txtArtist.Text = txtArtist.Text.Replace("/", "&")
            txtArtist.Text = txtArtist.Text.Replace("\", "&")
            txtArtist.Text = txtArtist.Text.Replace("*", " ")
            txtArtist.Text = txtArtist.Text.Replace("|", " ")
            txtArtist.Text = txtArtist.Text.Replace("?", "")
            txtArtist.Text = txtArtist.Text.Replace(">", "")
            txtArtist.Text = txtArtist.Text.Replace("<", "")
            txtArtist.Text = txtArtist.Text.Replace(Chr(34), "'")
            txtArtist.Text = txtArtist.Text.Replace(":", "")
        End If
    End Sub

    ''' <summary>
    ''' Same check and replacements as the artist handler, applied to the title box.
    ''' </summary>
    Private Sub txtTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged

        Dim ZERROR As Boolean = False
        If txtTitle.Text.IndexOf("/") > -1 Then ZERROR = True
        If txtTitle.Text.IndexOf("\") > -1 Then ZERROR = True
        If txtTitle.Text.IndexOf("*") > -1 Then ZERROR = True
        If txtTitle.Text.IndexOf("|") > -1 Then ZERROR = True
        If txtTitle.Text.IndexOf("?") > -1 Then ZERROR = True
        If txtTitle.Text.IndexOf(">") > -1 Then ZERROR = True
        If txtTitle.Text.IndexOf("<") > -1 Then ZERROR = True
        If txtTitle.Text.IndexOf(Chr(34)) > -1 Then ZERROR = True
        If txtTitle.Text.IndexOf(":") > -1 Then ZERROR = True

        If ZERROR Then
            MessageBox.Show("Invalid character detected:" & vbCrLf & vbCrLf & _
                            "/ \ : | ? > < "" *" & vbCrLf & vbCrLf & _
                            "are not supported by Windows filename convention.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            txtTitle.Text = txtTitle.Text.Replace("/", "&")
            txtTitle.Text = txtTitle.Text.Replace("\", "&")
            txtTitle.Text = txtTitle.Text.Replace("*", " ")
            txtTitle.Text = txtTitle.Text.Replace("|", " ")
            txtTitle.Text = txtTitle.Text.Replace("?", "")
            txtTitle.Text = txtTitle.Text.Replace(">", "")
            txtTitle.Text = txtTitle.Text.Replace("<", "")
            txtTitle.Text = txtTitle.Text.Replace(Chr(34), "'")
            txtTitle.Text = txtTitle.Text.Replace(":", "")
        End If

    End Sub

End Class
