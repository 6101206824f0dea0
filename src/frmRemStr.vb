' Lets the user build a find-and-replace list for the file names in one directory and preview the
' result on one sample file. On load, LoadFileIntoLstr reads the directory from the shared
' strucReplaceObj and splits the sample file's name, without its extension, into dash-separated
' parts in lstParts. Any saved pairs are then reloaded into lstReplace. Clicking or
' double-clicking a part, or typing in the two text boxes, adds rows through AddToReplaceList, and
' each change ends in UpdateNewFileName, which applies every row to the sample name again. OK
' writes the rows back into strucReplaceObj, while the random button and the delimiter checkbox
' reload a different sample or split it again.
Imports System.IO
Public Class frmRemStr

#Region "Functions"
    ''' <summary>
    ''' Rebuilds lstParts from one file in strPath. intFileXpos counts only the files that pass
    ''' ProcessSupportedExtension, in Directory.GetFiles order, not all files. Every supported file
    ''' is scanned first because auto mode chooses the delimiter by a vote across all of them; only
    ''' the chosen file is then split and shown.
    ''' </summary>
    Private Sub LoadFileIntoLstr(ByVal strPath As String, Optional ByVal intFileXpos As Integer = 0)
        Dim intArray2 As Integer
        Dim strFilePathArray() As String = Array.ConvertAll(Directory.GetFiles(strPath), AddressOf DoRetWinPath)
        Dim strFilename As String
        Dim strExtension As String
        Dim strSpaceDashSpaceArray() As String
        Dim strPathPartArray() As String
        Dim intCounter As Integer
        Dim strFilePartArray() As String
        Dim strFileProperties As modFunctions.strFilePropArray = New modFunctions.strFilePropArray
        Dim strTemp As String = ""
        Try

            intCounter = 0

            For Each str As String In strFilePathArray
                strPathPartArray = str.Split("\")
                ' The last segment after splitting on backslashes is the bare file name, e.g.
                ' "Artist - Title.mp3".
                strFilename = strPathPartArray(strPathPartArray.GetUpperBound(0))
                strFilePartArray = strFilename.Split(".")
                If strFilePartArray.Length > 0 Then
                    ' The text after the last dot is taken as the extension and lowercased before
                    ' the support check, so "MP3" and "mp3" are treated alike.
                    strExtension = strFilePartArray(strFilePartArray.Length - 1).ToLower
                    If ProcessSupportedExtension(strExtension) = True Then
                        ' The array is created on the first supported file and grown by one for
                        ' each later one, so intCounter is both the next free slot and, at the
                        ' end, the number of supported files.
                        If intCounter = 0 Then
                            ReDim strFileProperties.objFilePropObjArray(0)
                        Else
                            ReDim Preserve strFileProperties.objFilePropObjArray(intCounter)
                        End If
                        strFileProperties.objFilePropObjArray(intCounter).strInputputFileName = strFilename
                        strFilename = ""
                        ' Rejoins every part but the last with dots, then strips the trailing dot,
                        ' so "a.b.mp3" becomes "a.b." and then "a.b".
                        For intCounter2 = 0 To strFilePartArray.GetUpperBound(0) - 1
                            strFilename = strFilename & strFilePartArray(intCounter2) & "."
                        Next
                        strFilename = strFilename.Remove(strFilename.Length - 1, 1)
                        strFileProperties.objFilePropObjArray(intCounter).strWorkingFileName = strFilename
                        intCounter = intCounter + 1
                    End If
                End If
            Next

            ' If no file was supported the array stays Nothing and the vote is skipped.
            If strFileProperties.objFilePropObjArray Is Nothing = False Then
                If strucReplaceObj.blnSpaceDashSpaceAuto = True Then
                    If strFileProperties.objFilePropObjArray.Length > -1 Then
                        Dim intPosCount As Integer = 0
                        Dim intNegCount As Integer = 0
                        ' Counts how many working names Split2ArrayWithDashSpaces accepts against
                        ' how many it rejects.
                        For intCounter2 = 0 To strFileProperties.objFilePropObjArray.Length - 1
                            If Split2ArrayWithDashSpaces(strFileProperties.objFilePropObjArray(intCounter2).strWorkingFileName) = True Then
                                intPosCount = intPosCount + 1
                            Else
                                intNegCount = intNegCount + 1
                            End If
                        Next
                        ' The majority result is applied to every entry. With 3 files of which 2
                        ' pass, 2 >= 1 and all get the space-dash-space flag; a tie also chooses
                        ' it. When rejects win, the flags are not set here.
                        For intCounter2 = 0 To strFileProperties.objFilePropObjArray.Length - 1
                            If intPosCount >= intNegCount Then
                                strFileProperties.objFilePropObjArray(intCounter2).blnUseSpaceDelimeter = True
                            End If
                        Next
                    End If
                End If
            End If
            ' With no supported file, or with intFileXpos past the last one, this indexing throws
            ' and the Catch below reports it, leaving lstParts as it was.
            strTemp = strFileProperties.objFilePropObjArray(intFileXpos).strWorkingFileName

            ' In auto mode the voted flag picks the delimiter and CheckBox1 is set to show which
            ' one was used. If that split gives Nothing, the other delimiter is tried and the
            ' checkbox is flipped to match.
            If strucReplaceObj.blnSpaceDashSpaceAuto = True Then
                If strFileProperties.objFilePropObjArray(intFileXpos).blnUseSpaceDelimeter = True Then
                    strSpaceDashSpaceArray = modFunctions.Split2Array(strTemp, " - ")
                    CheckBox1.Checked = True
                Else
                    strSpaceDashSpaceArray = strTemp.Split("-")
                    CheckBox1.Checked = False
                End If
                If strSpaceDashSpaceArray Is Nothing = True Then
                    If strFileProperties.objFilePropObjArray(intFileXpos).blnUseSpaceDelimeter = True Then
                        strSpaceDashSpaceArray = strTemp.Split("-")
                        CheckBox1.Checked = False
                    Else
                        strSpaceDashSpaceArray = modFunctions.Split2Array(strTemp, " - ")
                        CheckBox1.Checked = True
                    End If
                End If
            Else
                ' In manual mode the delimiter comes only from blnSpaceDashSpace, which
                ' CheckBox1_Click sets, and the checkbox is left as the user clicked it.
                If strucReplaceObj.blnSpaceDashSpace Then
                    strSpaceDashSpaceArray = modFunctions.Split2Array(strTemp, " - ")
                Else
                    strSpaceDashSpaceArray = strTemp.Split("-")
                End If
            End If


            If lstParts.Items.Count <> 0 Then lstParts.Items.Clear()


            ' Builds one ListViewItem per part and gathers them in an array so lstParts gets a
            ' single AddRange. The first part fills slot 0 and each later part grows the array by
            ' one. Empty parts, as from "a--b" split on "-", still get a row.
            Dim objListviewItemArray(0) As ListViewItem
            Dim objListviewItem As ListViewItem
            If strSpaceDashSpaceArray Is Nothing = False Then
                For intArray2 = 0 To strSpaceDashSpaceArray.Length - 1
                    If objListviewItemArray(0) Is Nothing = False Then
                        ReDim Preserve objListviewItemArray(0 To objListviewItemArray.GetUpperBound(0) + 1)
                    End If
                    objListviewItem = New ListViewItem(strSpaceDashSpaceArray(intArray2))
                    ' Each row carries the whole working name in its Tag.
                    objListviewItem.Tag = strTemp
                    objListviewItemArray(objListviewItemArray.GetUpperBound(0)) = objListviewItem
                Next

                If objListviewItemArray(0) Is Nothing = False Then lstParts.Items.AddRange(objListviewItemArray)
            End If

            lstParts.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            txtCurrent.Text = strTemp
            ' txtCurrent must be set first because UpdateNewFileName builds the preview from its
            ' text.
            UpdateNewFileName()

        Catch ex As Exception
            ' The title and message include the requested index and the working name reached so
            ' far, showing which file failed.
            MessageBox.Show("[" & intFileXpos & "][" & strTemp & "]" & vbNewLine & ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", (Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub frmRemStr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmRemStr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Wires OK and Cancel and starts with the list-editing buttons disabled until typing
            ' or UpdateNewFileName enables them. It also clears blnAddNewReplace so no add is
            ' pending for frmManageList until btnAddSave sets it.
            Me.AcceptButton = Button1
            Me.CancelButton = Button2
            Button1.DialogResult = Windows.Forms.DialogResult.OK
            Button2.DialogResult = Windows.Forms.DialogResult.Cancel
            btnClearLst.Enabled = False
            btnRemSelLst.Enabled = False
            btnAdd.Enabled = False
            strucManuEditObj.blnAddNewReplace = False


            lstParts.View = View.Details
            lstParts.FullRowSelect = True
            lstParts.MultiSelect = False
            lstParts.Columns.Add("Filename part")

            lstReplace.View = View.Details
            lstReplace.FullRowSelect = True
            lstReplace.MultiSelect = True
            lstReplace.Columns.Add("Find")
            lstReplace.Columns.Add("Replace with")

            ' Always starts on the first supported file.
            LoadFileIntoLstr(strucReplaceObj.strDirectoryPath, 0)

            If strucReplaceObj.strReplaceStrings Is Nothing = False Then
                ' The saved arrays are one slot longer than the number of pairs (see
                ' Button1_Click), so stopping at GetUpperBound - 1 reads exactly the saved pairs.
                ' For example, three pairs give bounds 0 To 3 and the loop reads 0 to 2.
                For i = 0 To strucReplaceObj.strReplaceStrings.GetUpperBound(0) - 1
                    AddToReplaceList(strucReplaceObj.strReplaceStrings(i), strucReplaceObj.strReplaceStringsWith(i))
                Next
            End If
            txtRemString.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", (Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the rows of lstReplace into strucReplaceObj and closes the form by disposing it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            'Make array to store replaced strings and what the replacement was
            If strucReplaceObj.strReplaceStrings Is Nothing = True Then
                If lstReplace.Items.Count > 0 Then
                    ' Sized 0 To Count, one slot more than there are rows. The last slot stays
                    ' empty and the loop stops before it, which is the layout frmRemStr_Load reads
                    ' back.
                    ReDim strucReplaceObj.strReplaceStrings(0 To lstReplace.Items.Count)
                    ReDim strucReplaceObj.strReplaceStringsWith(0 To lstReplace.Items.Count)
                    For i = 0 To strucReplaceObj.strReplaceStrings.GetUpperBound(0) - 1
                        strucReplaceObj.strReplaceStrings(i) = lstReplace.Items(i).Text
                        strucReplaceObj.strReplaceStringsWith(i) = lstReplace.Items(i).SubItems(1).Text
                    Next
                End If
            Else
                If lstReplace.Items.Count > 0 Then
                    ReDim strucReplaceObj.strReplaceStrings(0 To lstReplace.Items.Count)
                    ReDim strucReplaceObj.strReplaceStringsWith(0 To lstReplace.Items.Count)
                    For i = 0 To strucReplaceObj.strReplaceStrings.GetUpperBound(0) - 1
                        strucReplaceObj.strReplaceStrings(i) = lstReplace.Items(i).Text
                        strucReplaceObj.strReplaceStringsWith(i) = lstReplace.Items(i).SubItems(1).Text
                    Next
                Else
                    ' An emptied list clears the saved find strings. strReplaceStringsWith keeps
                    ' its old contents, but frmRemStr_Load checks only strReplaceStrings for
                    ' Nothing.
                    strucReplaceObj.strReplaceStrings = Nothing
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", (Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs even after an error, so the form closes whether or not the save succeeded.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Cancel leaves the saved pairs in strucReplaceObj as they were and discards edits to
    ''' lstReplace. A delimiter choice made with CheckBox1 has already been written to
    ''' strucReplaceObj and is not undone.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Choosing a delimiter by hand turns auto mode off in the shared settings, so it stays off for
    ''' later loads. The split is then redone starting from the first supported file rather than the
    ''' one shown.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        strucReplaceObj.blnSpaceDashSpaceAuto = False
        strucReplaceObj.blnSpaceDashSpace = CheckBox1.Checked
        LoadFileIntoLstr(strucReplaceObj.strDirectoryPath, 0)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            Dim objRandom As New Random
            Dim intRandom As Integer
            ' The count is used as the number of positions LoadFileIntoLstr can be given.
            Dim intFileCount As Integer = modFunctions.GetFileCountSoundFilesOnly(strucReplaceObj.strDirectoryPath)

            ' Random.Next(0, n) returns 0 to n-1, and the draw repeats while it equals the
            ' previous pick. For example, with 5 files and a previous pick of 3, any of 0, 1, 2 or
            ' 4 ends the loop. With one file or none the loop exits at once, since no different
            ' value exists.
            Do
                intRandom = objRandom.Next(0, intFileCount)
            Loop Until intRandom <> strucReplaceObj.intPrevRndN Or intFileCount <= 1

            strucReplaceObj.intPrevRndN = intRandom

            LoadFileIntoLstr(strucReplaceObj.strDirectoryPath, intRandom)

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", (Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstParts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstParts.Click
        ' lstParts allows one selection, so this copies the clicked part into txtRemString, whose
        ' TextChanged handler then enables btnAdd.
        For i = 0 To lstParts.SelectedItems.Count - 1
            txtRemString.Text = lstParts.SelectedItems(i).Text
        Next

    End Sub

    Private Sub lstParts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstParts.DoubleClick
        For i = 0 To lstParts.SelectedItems.Count - 1
            ' A double-click adds the part with an empty replacement, which removes it from the
            ' name. An empty part, as between two dashes, has nothing to find and is not added.
            If lstParts.SelectedItems(i).Text <> "" Then AddToReplaceList(lstParts.SelectedItems(i).Text, "")
        Next
    End Sub

    ''' <summary>
    ''' Appends a find/replace row to lstReplace unless an identical row exists, then refreshes the
    ''' preview.
    ''' </summary>
    Private Sub AddToReplaceList(ByVal strInputString As String, ByVal strReplaceWith As String)
        Try

            Dim blnDupe As Boolean = False

            ' A row counts as a duplicate only when both its find text and its replacement match.
            ' The same find text with a different replacement is added as another row, and
            ' UpdateNewFileName then applies both in list order.
            For i = 0 To lstReplace.Items.Count - 1
                If lstReplace.Items(i).Text = strInputString Then 'Only one old value can be equal to one new value
                    If lstReplace.Items(i).SubItems(1).Text = strReplaceWith Then blnDupe = True
                End If
            Next
            If blnDupe = False Then
                Dim objListviewItemArray(0) As ListViewItem
                If objListviewItemArray(0) Is Nothing = False Then
                    ReDim Preserve objListviewItemArray(0 To objListviewItemArray.GetUpperBound(0) + 1)
                End If
                Dim objListviewItem As New ListViewItem(strInputString)
                objListviewItem.SubItems.Add(strReplaceWith)
                objListviewItemArray(objListviewItemArray.GetUpperBound(0)) = objListviewItem
                If objListviewItemArray(0) Is Nothing = False Then lstReplace.Items.AddRange(objListviewItemArray)
                lstReplace.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
            ' Runs for duplicates too, so the preview and button states are refreshed either way.
            UpdateNewFileName()

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", (Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the preview by applying every row, top to bottom, to the name in txtCurrent. Each
    ''' Replace sees the result of the earlier ones and replaces all occurrences: "A - B" with rows
    ''' ("A","C") then ("C","D") gives "C - B" and then "D - B". Only rows already in lstReplace
    ''' count, not the text boxes.
    ''' </summary>
    Private Sub UpdateNewFileName()
        Try
            Dim strNewFilname As String = txtCurrent.Text
            For i = 0 To lstReplace.Items.Count - 1
                strNewFilname = strNewFilname.Replace(lstReplace.Items(i).Text, lstReplace.Items(i).SubItems(1).Text)
            Next
            txtNewFilename.Text = strNewFilname
            ' Clear needs at least one row, and remove needs a selected row.
            If lstReplace.Items.Count > 0 Then
                btnClearLst.Enabled = True
            Else
                btnClearLst.Enabled = False
            End If
            If lstReplace.SelectedItems.Count > 0 Then
                btnRemSelLst.Enabled = True
            Else
                btnRemSelLst.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", (Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected row back into the two text boxes so it can be added again with changes.
    ''' With several rows selected, the last one in list order wins.
    ''' </summary>
    Private Sub lstRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstReplace.Click
        For i = 0 To lstReplace.Items.Count - 1
            If lstReplace.Items(i).Selected = True Then
                txtRemString.Text = lstReplace.Items(i).Text
                txtRepWith.Text = lstReplace.Items(i).SubItems(1).Text
            End If
        Next
        UpdateNewFileName()
    End Sub

    Private Sub txtRepWith_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRepWith.TextChanged
        UpdateNewFileName()
    End Sub

    Private Sub btnRemSelLst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemSelLst.Click
        Try
            ' Removes every selected row, then refreshes the preview and buttons so the removed
            ' pairs no longer apply.
            For Each item As ListViewItem In lstReplace.SelectedItems
                lstReplace.Items.Remove(item)
            Next
            UpdateNewFileName()
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", (Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClearLst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearLst.Click
        Try
            lstReplace.Items.Clear()
            UpdateNewFileName()
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", (Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Focus changes and selection changes also refresh, keeping btnRemSelLst in step with the
    ''' selection.
    ''' </summary>
    Private Sub lstReplace_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstReplace.GotFocus
        UpdateNewFileName()
    End Sub

    Private Sub lstReplace_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstReplace.LostFocus
        UpdateNewFileName()
    End Sub

    Private Sub lstReplace_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstReplace.SelectedIndexChanged
        UpdateNewFileName()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            ' An empty find string is never added. The replacement may be empty, which deletes the
            ' found text.
            If txtRemString.Text <> "" Then AddToReplaceList(txtRemString.Text, txtRepWith.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", (Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtRemString_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRemString.TextChanged
        ' Add is enabled only while there is find text.
        If txtRemString.Text.Length > 0 Then
            btnAdd.Enabled = True
        Else
            btnAdd.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Adds the typed pair to this form's list, then passes the same pair to frmManageList through
    ''' the shared strucManuEditObj as a new general, not artist, replacement, and shows that form
    ''' modally. The fields are set even when txtRemString is empty, in which case no row is added
    ''' here.
    ''' </summary>
    Private Sub btnAddSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSave.Click
        Dim objManageList As New frmManageList
        Try
            If txtRemString.Text <> "" Then AddToReplaceList(txtRemString.Text, txtRepWith.Text)

            strucManuEditObj.CALLER = modFunctions.StndrdRplcmntsCaller.REPLACE
            strucManuEditObj.blnAddNewReplaceOnArtist = False
            strucManuEditObj.blnAddNewReplace = True
            strucManuEditObj.strAddNewReplaceOnGeneralOldValue = txtRemString.Text
            strucManuEditObj.strAddNewReplaceOnGeneralNewValue = txtRepWith.Text
            objManageList.ShowDialog(Me)
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", (Me.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Disposes the dialog whether or not showing it threw.
            objManageList.Dispose()
        End Try
    End Sub

End Class
