''' <summary>
''' Edits the replacement list held in strucListsRef.lstReplaceObj through a ListView. Each row
''' keeps its values as named subitems whose display texts ("Yes"/"No", "Everything", "General" and
''' so on) are the only record of the entry while the form is open. On load the rows are built from
''' the list and the editor is reset, and a request in strucManuEditObj may prefill the editor once.
''' Selecting a single row copies it into the textboxes and radio buttons, and btnSaveEntry writes
''' them back, editing the row whose text equals txtOld or adding a new one. Nothing reaches the
''' shared list until btnSave rebuilds it from every row and saves the XML file, while btnRestore
''' deletes that file and reloads the factory list instead.
''' </summary>
Public Class frmManageList
    ''' <summary>
    ''' Column that currently carries the "&gt; " or "&lt; " sort marker; it stays Nothing until the
    ''' first header click, so the initial sort set in Load shows no marker.
    ''' </summary>
    Dim m_SortingColumn As ColumnHeader
    ''' <summary>
    ''' Escape discards every edit made to the rows, because only btnSave copies them back to the
    ''' shared list and the file.
    ''' </summary>
    Private Sub frmManageList_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then 'Exit on escape
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds one row per entry of strucListsRef.lstReplaceObj, in list order, and adds them all in
    ''' one AddRange. The subitem names set here are the keys that LoadItem, btnSave and
    ''' btnSaveEntry look up, so they must match in all four places.
    ''' </summary>
    Private Sub LoadList()

        Dim intLoopCounter As Integer = Nothing
        Dim itmVew As ListViewItem
        Dim itmVewArr() As ListViewItem
        Dim strFalse As String = "No"
        Dim strTrue As String = "Yes"

        Try
            ' Starts with a one-slot array whose slot is Nothing; the check below grows it only
            ' once slot 0 is filled, so with entries a, b and c the upper bound goes 0, 1, 2 and
            ' each item lands in the last slot.
            itmVewArr = New ListViewItem(0) {} 'resets list array
            intLoopCounter = 0

            ' An empty list leaves slot 0 Nothing, so AddRange is skipped and only the column
            ' resize and ProcessUpdate run.
            For Each strucObj As clsRevEntroReplaceFormatType In strucListsRef.lstReplaceObj

                'loads standard replacements list from "strucListsRef.lstReplaceObj" object to listview
                If (itmVewArr(0) IsNot Nothing) Then
                    'resize item array and adds a space to load another item
                    ReDim Preserve itmVewArr(itmVewArr.GetUpperBound(0) + 1)
                End If

                'Lists in the object are unique, so no worries about upper and lower cases

                'Adds an item in the list view
                itmVew = New ListViewItem(New String(strucObj.strOldValue.ToArray))
                itmVew.Name = "strOldValue"
                ' Naming subitem 0 lets the find string be read back with SubItems("strOldValue")
                ' in the same way as the other columns.
                itmVew.SubItems(0).Name = "strOldValue"
                ' The counter starts at 0, so the first entry gets the Tag "0", the second "1".
                itmVew.Tag = intLoopCounter.ToString 'Item tag is the number from the list (meaning number 1 is the first property)

                ' Subitems are appended in the same order as the columns added in Load, so each
                ' value shows under its own header.
                itmVew.SubItems.Add(strucObj.strNewValue).Name = "strNewValue"

                'Cheking boolean values to be added
                If (strucObj.blnExactMatch = True) Then
                    ' Booleans are kept as the texts "Yes" and "No"; LoadItem and btnSave turn
                    ' them back by comparing with "Yes", so any other text reads as false.
                    itmVew.SubItems.Add(strTrue).Name = "blnExactMatch"
                Else
                    itmVew.SubItems.Add(strFalse).Name = "blnExactMatch"
                End If
                If (strucObj.blnCompareValuesCaseSensitive = True) Then
                    itmVew.SubItems.Add(strTrue).Name = "blnCompareValuesCaseSensitive"
                Else
                    itmVew.SubItems.Add(strFalse).Name = "blnCompareValuesCaseSensitive"
                End If
                If (strucObj.blnReplaceIfItStartsAtPhrase = True) Then
                    itmVew.SubItems.Add(strTrue).Name = "blnReplaceIfItStartsAtPhrase"
                Else
                    itmVew.SubItems.Add(strFalse).Name = "blnReplaceIfItStartsAtPhrase"
                End If
                If strucObj.blnReplaceIfItEndsAtPhrase Then
                    itmVew.SubItems.Add(strTrue).Name = "blnReplaceIfItEndsAtPhrase"
                Else
                    itmVew.SubItems.Add(strFalse).Name = "blnReplaceIfItEndsAtPhrase"
                End If

                'Checks the location to which this string is to be applied on
                If (strucObj.ApplyOn = clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH) Then
                    ' Each ApplyOn value maps to one fixed text; these strings must stay identical
                    ' to the ones compared in LoadItem, btnSave and btnSaveEntry, or the value is
                    ' lost on the way back.
                    itmVew.SubItems.Add("Everything").Name = "ApplyOn"
                ElseIf (strucObj.ApplyOn = clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY) Then
                    itmVew.SubItems.Add("Artist only").Name = "ApplyOn"
                ElseIf (strucObj.ApplyOn = clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY) Then
                    itmVew.SubItems.Add("Title only").Name = "ApplyOn"
                End If

                'Checks the type of replacing
                If (strucObj.TypeReplace = clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL) Then
                    ' TypeReplace maps GENERAL to "General" and CASE_RELATED to "Case sensitive",
                    ' the same texts the other methods compare against.
                    itmVew.SubItems.Add("General").Name = "TypeReplace"
                ElseIf (strucObj.TypeReplace = clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED) Then
                    itmVew.SubItems.Add("Case sensitive").Name = "TypeReplace"
                End If

                'Load item into the array
                itmVewArr(itmVewArr.GetUpperBound(0)) = itmVew

                intLoopCounter = intLoopCounter + 1

            Next

            'Finally, load array into the listview
            If (itmVewArr(0) IsNot Nothing) Then
                Me.lstLIST.Items.AddRange(itmVewArr)
            End If

            'Finally, resize columns
            lstLIST.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

            ' Refreshes the button states and the entry count now that the rows exist.
            ProcessUpdate()

        Catch ex As Exception
            'displayes any errors here and also writes the procedure's name that is handling the error
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodInfo.GetCurrentMethod.Name(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters here: the columns must exist before LoadList adds subitems under them, and
    ''' ProcessClear runs before the prefill, so any radio the prefill doesn't set keeps its default
    ''' of Yes, Everything or General.
    ''' </summary>
    Private Sub frmManageList_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.AcceptButton = Me.btnSave
        Me.CancelButton = Me.btnCancel
        ' With DialogResult set on both buttons, a click closes a form shown with ShowDialog once
        ' its Click handler has run, so btnSave_Click finishes saving before the form closes.
        Me.btnSave.DialogResult = Windows.Forms.DialogResult.OK
        Me.btnCancel.DialogResult = Windows.Forms.DialogResult.Cancel

        'Sets up the listview...
        lstLIST.View = View.Details
        lstLIST.FullRowSelect = True
        ' Several rows may be selected for removal; LoadItem fills the editor only when exactly
        ' one is selected.
        lstLIST.MultiSelect = True
        lstLIST.AllowColumnReorder = True

        'Adds columns
        lstLIST.Columns.Add("Find string").Name = "OldValue"
        lstLIST.Columns.Add("Replace with").Name = "NewValue"
        lstLIST.Columns.Add("Exact match").Name = "blnExactMatch"
        lstLIST.Columns.Add("Case-sensitive match").Name = "blnCompareValuesCaseSensitive"
        lstLIST.Columns.Add("Replace first word of phrase").Name = "blnReplaceIfItStartsAtPhrase"
        lstLIST.Columns.Add("Replace last word of phrase").Name = "blnReplaceIfItEndsAtPhrase"
        lstLIST.Columns.Add("Applicable on").Name = "StndrdRplcmntsApplyOn"
        lstLIST.Columns.Add("Replace type").Name = "StndrdRplcmntsTypeReplace"

        ' Resetting the radios also re-enables the option radios through ProcessUpdateRadio
        ' whenever rad_EM_y's check changes.
        ProcessClear()
        LoadList()
        ProcessUpdate()

        'Sorts listview by column 1
        lstLIST.ListViewItemSorter = New clsLstVwClmnSrtr(0, SortOrder.Ascending)
        ' The initial sort uses column 0 ascending but sets no header marker, so the first click
        ' on column 0 also sorts ascending.
        lstLIST.Sort()

        'Shows which file was loaded in the statusbar
        statMAN_lbl.Text = "List in file: " & DoRemovePathRetFileName(strucListsRef.strListsXmlFullPath)

        'Adds a value from the manual edit if the argument was set to value "True"
        If strucManuEditObj.blnAddNewReplace = True Then
            ' The prefill always marks case-sensitive as No; the rest depends on which form asked
            ' for it.
            rad_cs_n.Checked = True  'Caps-sensitive replacement set to No

            ' From the replace caller the pair is copied as given, applied everywhere, and exact
            ' match is set to No, which makes ProcessUpdateRadio disable the other option radios.
            If strucManuEditObj.CALLER = StndrdRplcmntsCaller.REPLACE Then
                'Add word from replace form. Value on general
                txtOld.Text = strucManuEditObj.strAddNewReplaceOnGeneralOldValue
                txtNew.Text = strucManuEditObj.strAddNewReplaceOnGeneralNewValue
                rad_app_both.Checked = True
                rad_EM_n.Checked = True

            ElseIf strucManuEditObj.CALLER = StndrdRplcmntsCaller.EDIT Then
                'Add word from edit form. Value on last word(s).

                Dim strWordsArr() As String

                ' The code below treats the CompareStrings result as an array whose last element
                ' becomes the find string and whose earlier elements form the replacement,
                ' compared against the current artist or title depending on
                ' blnAddNewReplaceOnArtist.
                If strucManuEditObj.blnAddNewReplaceOnArtist Then
                    'In case this is called from Artist
                    strWordsArr = CompareStrings(strucManuEditObj.strAddNewReplaceStr, strucManuEditObj.strCurrentArtist)
                Else
                    'In case this is called from Title
                    strWordsArr = CompareStrings(strucManuEditObj.strAddNewReplaceStr, strucManuEditObj.strCurrentTitle)
                End If

                ' Nothing leaves the editor as ProcessClear left it.
                If strWordsArr IsNot Nothing Then
                    'Else there is no difference between the original and the modified strings...

                    Dim blnUseToSend As Boolean = False
                    Dim intCounter As Integer
                    Dim strMergedWords As String = ""

                    ' A single element fills only the find string; the replacement stays empty.
                    If strWordsArr.GetUpperBound(0) = 0 Then
                        'In this case there is no replacement for a space character
                        txtOld.Text = strWordsArr(0)
                        If strucManuEditObj.blnAddNewReplaceOnArtist Then
                            rad_app_art.Checked = True
                        Else
                            rad_app_title.Checked = True
                        End If

                    ElseIf (strWordsArr.GetUpperBound(0) = 1) Then
                        'In this case there is no replacement for a space character
                        txtOld.Text = strWordsArr(1)
                        ' With two elements, element 1 is found and element 0 replaces it, so
                        ' {"Feat.", "ft."} gives find "ft." and replace "Feat.".
                        txtNew.Text = strWordsArr(0)
                        If strucManuEditObj.blnAddNewReplaceOnArtist Then
                            rad_app_art.Checked = True
                        Else
                            rad_app_title.Checked = True
                        End If

                    ElseIf strWordsArr.GetUpperBound(0) > 1 Then
                        'We need to merge tags here, because the first element (and maybe others) is/are space characters
                        txtOld.Text = strWordsArr(strWordsArr.GetUpperBound(0))
                        ' Joins all but the last element with single spaces, skipping empty ones
                        ' only while nothing has been collected yet: {"", "The", "Band"} gives
                        ' find "Band" and replace "The", while {"A", "", "B", "C"} gives replace
                        ' "A  B" with two spaces.
                        For intCounter = 0 To strWordsArr.GetUpperBound(0) - 1
                            If strMergedWords = "" Then
                                strMergedWords = strWordsArr(intCounter)
                            Else
                                strMergedWords = strMergedWords & " " & strWordsArr(intCounter)
                            End If
                        Next
                        txtNew.Text = strMergedWords
                        If strucManuEditObj.blnAddNewReplaceOnArtist Then
                            rad_app_art.Checked = True
                        Else
                            rad_app_title.Checked = True
                        End If
                    End If
                End If
            End If
            ' Clearing the flag inside this block makes the prefill one-shot, so a later opening
            ' of the form starts with a plain editor.
            strucManuEditObj.blnAddNewReplace = False
        End If 'strucManuEditObj.blnAddNewReplace
    End Sub

    ''' <summary>
    ''' Copies the single selected row into the editor by looking up each named subitem. With
    ''' several rows selected it clears only the two textboxes and leaves the radios as they were,
    ''' and with none selected it changes nothing.
    ''' </summary>
    Private Sub LoadItem()

        Dim intLoopCounter As Integer
        Dim strTrue As String = "Yes"

        'Loads the selected item into the edit textboxes ...
        If lstLIST.SelectedItems.Count > 0 Then
            If (lstLIST.SelectedItems.Count = 1) Then
                ' Scans every row for the selected one; with exactly one selected, only one pass
                ' fills the editor.
                For intLoopCounter = 0 To lstLIST.Items.Count - 1
                    If (lstLIST.Items(intLoopCounter).Selected = True) Then
                        'load values
                        txtNew.Text = ""
                        txtOld.Text = ""
                        txtOld.Text = lstLIST.Items(intLoopCounter).SubItems("strOldValue").Text
                        txtNew.Text = lstLIST.Items(intLoopCounter).SubItems("strNewValue").Text
                        ' Any text other than "Yes" checks the No radio.
                        If (lstLIST.Items(intLoopCounter).SubItems("blnExactMatch").Text = strTrue) Then
                            rad_EM_y.Checked = True
                        Else
                            rad_EM_n.Checked = True
                        End If
                        If (lstLIST.Items(intLoopCounter).SubItems("blnCompareValuesCaseSensitive").Text = strTrue) Then
                            rad_cs_y.Checked = True
                        Else
                            rad_cs_n.Checked = True
                        End If
                        If (lstLIST.Items(intLoopCounter).SubItems("blnReplaceIfItStartsAtPhrase").Text = strTrue) Then
                            rad_1_y.Checked = True
                        Else
                            rad_1_n.Checked = True
                        End If
                        If (lstLIST.Items(intLoopCounter).SubItems("blnReplaceIfItEndsAtPhrase").Text = strTrue) Then
                            rad_lst_y.Checked = True
                        Else
                            rad_lst_n.Checked = True
                        End If
                        ' An ApplyOn or TypeReplace text that matches none of the known strings
                        ' leaves those radios unchanged.
                        If (lstLIST.Items(intLoopCounter).SubItems("ApplyOn").Text = "Everything") Then
                            rad_app_both.Checked = True
                        ElseIf (lstLIST.Items(intLoopCounter).SubItems("ApplyOn").Text = "Artist only") Then
                            rad_app_art.Checked = True
                        ElseIf (lstLIST.Items(intLoopCounter).SubItems("ApplyOn").Text = "Title only") Then
                            rad_app_title.Checked = True
                        End If
                        If (lstLIST.Items(intLoopCounter).SubItems("TypeReplace").Text = "General") Then
                            rad_rep_gen.Checked = True
                        ElseIf (lstLIST.Items(intLoopCounter).SubItems("TypeReplace").Text = "Case sensitive") Then
                            rad_rep_case.Checked = True
                        End If
                    End If
                Next
            Else
                'clears selection
                txtNew.Text = ""
                txtOld.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Click and SelectedIndexChanged both reload the editor; SelectedIndexChanged also fires when
    ''' the selection changes by keyboard or from code, such as in btnSaveEntry.
    ''' </summary>
    Private Sub lstLIST_Click(sender As Object, e As EventArgs) Handles lstLIST.Click
        LoadItem()
        ProcessUpdate()
    End Sub

    ''' <summary>
    ''' Cycles the clicked column's marker: the first click on a column sorts ascending with "&gt;
    ''' ", a second click on the same column switches to "&lt; " and descending, and a third goes
    ''' back to ascending, so "Replace with" becomes "&gt; Replace with" and then "&lt; Replace
    ''' with".
    ''' </summary>
    Private Sub lstLIST_ColumnClick(ByVal sender As Object, _
  ByVal e As ColumnClickEventArgs) Handles lstLIST.ColumnClick

        'Sorts listview by this column
        Dim new_sorting_column As ColumnHeader = _
            lstLIST.Columns(e.Column)

        ' Figure out the new sorting order.
        Dim sort_order As System.Windows.Forms.SortOrder

        ' The marker text itself records the current order, so the header text must not be changed
        ' elsewhere while m_SortingColumn points at it.
        If m_SortingColumn Is Nothing Then
            ' New column. Sort ascending.
            sort_order = SortOrder.Ascending
        Else
            ' See if this is the same column.
            If new_sorting_column.Equals(m_SortingColumn) Then
                ' Same column. Switch the sort order.
                If (m_SortingColumn.Text.StartsWith("> ")) Then
                    sort_order = SortOrder.Descending
                Else
                    sort_order = SortOrder.Ascending
                End If
            Else
                ' New column. Sort ascending.
                sort_order = SortOrder.Ascending
            End If

            ' Remove the old sort indicator.
            m_SortingColumn.Text = _
                m_SortingColumn.Text.Substring(2)
        End If

        ' Display the new sort order.
        m_SortingColumn = new_sorting_column
        ' Removing the old marker with Substring(2) relies on both prefixes being exactly two
        ' characters long.
        If (sort_order = SortOrder.Ascending) Then
            m_SortingColumn.Text = "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " & m_SortingColumn.Text
        End If

        ' Create a comparer.
        lstLIST.ListViewItemSorter = New clsLstVwClmnSrtr( _
            e.Column, sort_order)

        ' Sort.
        lstLIST.Sort()

    End Sub

    ''' <summary>
    ''' Focus changes refresh the button states, so Remove follows whether a row is selected.
    ''' </summary>
    Private Sub lstLIST_GotFocus(sender As Object, e As EventArgs) Handles lstLIST.GotFocus
        ProcessUpdate()
    End Sub

    Private Sub lstLIST_LostFocus(sender As Object, e As EventArgs) Handles lstLIST.LostFocus
        ProcessUpdate()
    End Sub

    Private Sub lstLIST_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstLIST.SelectedIndexChanged
        LoadItem()
        ProcessUpdate()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from the rows in their current display order, so a sort changes the
    ''' saved order, then replaces strucListsRef.lstReplaceObj and writes the XML file.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            'Saves the list to memory and to xml file on exit...
            Dim intLoopCounter As Integer
            Dim blnExactMatch As Boolean
            Dim blnCompareValuesCaseSensitive As Boolean
            Dim blnReplaceIfItStartsAtPhrase As Boolean
            Dim blnReplaceIfItEndsAtPhrase As Boolean
            Dim ApplyOn As clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn
            Dim TypeReplace As clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace
            ' Building a new list means an exception part way through leaves
            ' strucListsRef.lstReplaceObj untouched, since it is replaced only after the loop.
            Dim lstReplaceObj As New List(Of clsRevEntroReplaceFormatType)

            For intLoopCounter = 0 To lstLIST.Items.Count - 1
                'Reads values from the listview and if they are positive or negative...
                If (lstLIST.Items(intLoopCounter).SubItems("blnExactMatch").Text = "Yes") Then
                    blnExactMatch = True
                Else
                    blnExactMatch = False
                End If
                If (lstLIST.Items(intLoopCounter).SubItems("blnCompareValuesCaseSensitive").Text = "Yes") Then
                    blnCompareValuesCaseSensitive = True
                Else
                    blnCompareValuesCaseSensitive = False
                End If
                If (lstLIST.Items(intLoopCounter).SubItems("blnReplaceIfItStartsAtPhrase").Text = "Yes") Then
                    blnReplaceIfItStartsAtPhrase = True
                Else
                    blnReplaceIfItStartsAtPhrase = False
                End If
                If (lstLIST.Items(intLoopCounter).SubItems("blnReplaceIfItEndsAtPhrase").Text = "Yes") Then
                    blnReplaceIfItEndsAtPhrase = True
                Else
                    blnReplaceIfItEndsAtPhrase = False
                End If
                If (lstLIST.Items(intLoopCounter).SubItems("ApplyOn").Text = "Everything") Then
                    ApplyOn = clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH
                ElseIf (lstLIST.Items(intLoopCounter).SubItems("ApplyOn").Text = "Artist only") Then
                    ApplyOn = clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY
                ElseIf (lstLIST.Items(intLoopCounter).SubItems("ApplyOn").Text = "Title only") Then
                    ApplyOn = clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY
                End If
                If (lstLIST.Items(intLoopCounter).SubItems("TypeReplace").Text = "General") Then
                    TypeReplace = clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL
                ElseIf (lstLIST.Items(intLoopCounter).SubItems("TypeReplace").Text = "Case sensitive") Then
                    TypeReplace = clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED
                End If

                ' The constructor takes case-sensitivity, start, end, ApplyOn and TypeReplace
                ' before exact match, which comes last, an order that differs from the columns;
                ' swapping two Boolean arguments here would mix the flags without any error.
                lstReplaceObj.Add(New clsRevEntroReplaceFormatType(lstLIST.Items(intLoopCounter).SubItems("strOldValue").Text _
                                                                   , lstLIST.Items(intLoopCounter).SubItems("strnewValue").Text _
                                                                   , blnCompareValuesCaseSensitive _
                                                                   , blnReplaceIfItStartsAtPhrase _
                                                                   , blnReplaceIfItEndsAtPhrase _
                                                                   , ApplyOn _
                                                                   , TypeReplace _
                                                                   , blnExactMatch))
            Next

            'When completed applies back the list to the object...
            strucListsRef.lstReplaceObj = lstReplaceObj

            'When completed, saves changes to xml file...
            'Call the same routine as the form does. Same function, same results...
            ProcessSaveReplaceXML_File() 'permanent data saving
        Catch ex As Exception
            'displayes any errors here and also writes the procedure's name that is handling the error
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodInfo.GetCurrentMethod.Name(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only on Yes: deletes the current XML file if it exists, rebuilds the factory file, reloads
    ''' it and closes the form. If rebuilding or loading returns False, the form stays open with its
    ''' rows unchanged and no message is shown.
    ''' </summary>
    Private Sub btnRestore_Click(sender As Object, e As EventArgs) Handles btnRestore.Click
        Dim objFileInfo As New System.IO.FileInfo(strucListsRef.strListsXmlFullPath)
        Dim dlgRslt As DialogResult = MessageBox.Show("Proceed with deletion of current list and replace it with the factory list? Warning: This process in irreversible!", "Reset factory list - warning", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)

        If (dlgRslt = Windows.Forms.DialogResult.Yes) Then 'Dialog confirmation
            'Try deleting current list .xml (if exists)
            If objFileInfo.Exists Then objFileInfo.Delete()

            'Copy settings (this reloads settings from default location)...
            If (ProcessRebuildReplaceXML_File() = True) Then
                If ProcessLoadReplaceXML_File() Then
                    'Inform user
                    MessageBox.Show("Factory list was reset successfully." & vbCrLf & "File location: " & strucListsRef.strListsXmlFullPath, btnRestore.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Closing here skips btnSave, so the rows on screen are dropped and the
                    ' reloaded factory list stands.
                    Me.Close()
                End If
            End If
        End If
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        ProcessClear()
    End Sub

    ''' <summary>
    ''' Resets the editor to its defaults: empty textboxes and every option on its first choice
    ''' (Yes, Everything, General).
    ''' </summary>
    Private Sub ProcessClear()
        'Clears entry textboxes...
        txtNew.Text = ""
        txtOld.Text = ""
        ' Checking rad_EM_y re-enables the other option radios through its CheckedChanged handler.
        rad_EM_y.Checked = True
        rad_cs_y.Checked = True
        rad_1_y.Checked = True
        rad_lst_y.Checked = True
        rad_app_both.Checked = True
        rad_rep_gen.Checked = True
    End Sub

    ''' <summary>
    ''' Removes the selected rows from the view only; the shared list and the file change only when
    ''' btnSave runs.
    ''' </summary>
    Private Sub brnRemove_Click(sender As Object, e As EventArgs) Handles brnRemove.Click
        Try
            For Each itmVew As ListViewItem In lstLIST.SelectedItems
                lstLIST.Items.Remove(itmVew)
            Next

            'appies changes and updates
            ProcessClear()
            ' After removal no row is selected, so LoadItem leaves the just-cleared editor as it
            ' is.
            LoadItem()
        Catch ex As Exception
            'displayes any errors here and also writes the procedure's name that is handling the error
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodInfo.GetCurrentMethod.Name(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Remove needs a selection and save-entry needs a non-empty find string; an empty replacement
    ''' is allowed.
    ''' </summary>
    Private Sub ProcessUpdate()
        If (lstLIST.SelectedItems.Count > 0) Then
            brnRemove.Enabled = True
        Else
            brnRemove.Enabled = False
        End If

        'enables add button only if there are values not empty...
        If (txtOld.Text = "") Then
            btnSaveEntry.Enabled = False
        Else
            btnSaveEntry.Enabled = True
        End If

        lblCOUNT.Text = lstLIST.Items.Count & " entries found."
    End Sub

    ''' <summary>
    ''' Treats txtOld as the key: a row whose text equals it is edited in place, otherwise a new row
    ''' is added, selected and scrolled into view. The find string of an existing row is never
    ''' changed here.
    ''' </summary>
    Private Sub btnSaveEntry_Click(sender As Object, e As EventArgs) Handles btnSaveEntry.Click
        Try

            'Adds or Edits a value in the listview
            Dim intLoopCounter As Integer
            Dim intItemLocation As Integer
            Dim blnEditExistingItem As Boolean = False
            Dim itmVew As ListViewItem
            Dim itmVewArr() As ListViewItem
            Dim strFalse As String = "No"
            Dim strTrue As String = "Yes"

            'Checks if value exists already
            For intLoopCounter = 0 To lstLIST.Items.Count - 1
                ' Exit For leaves intLoopCounter on the matching row's index, which the edit
                ' branch then uses; without a match the loop ends with it at Items.Count.
                If (lstLIST.Items(intLoopCounter).Text = txtOld.Text) Then
                    blnEditExistingItem = True
                    Exit For
                End If
            Next


            If blnEditExistingItem Then
                'Edit the selected item
                lstLIST.Items(intLoopCounter).SubItems("strNewValue").Text = txtNew.Text

                If (rad_EM_y.Checked = True) Then
                    lstLIST.Items(intLoopCounter).SubItems("blnExactMatch").Text = strTrue
                Else
                    lstLIST.Items(intLoopCounter).SubItems("blnExactMatch").Text = strFalse
                End If
                If (rad_cs_y.Checked = True) Then
                    lstLIST.Items(intLoopCounter).SubItems("blnCompareValuesCaseSensitive").Text = strTrue
                Else
                    lstLIST.Items(intLoopCounter).SubItems("blnCompareValuesCaseSensitive").Text = strFalse
                End If
                If (rad_1_y.Checked = True) Then
                    lstLIST.Items(intLoopCounter).SubItems("blnReplaceIfItStartsAtPhrase").Text = strTrue
                Else
                    lstLIST.Items(intLoopCounter).SubItems("blnReplaceIfItStartsAtPhrase").Text = strFalse
                End If
                If (rad_lst_y.Checked = True) Then
                    lstLIST.Items(intLoopCounter).SubItems("blnReplaceIfItEndsAtPhrase").Text = strTrue
                Else
                    lstLIST.Items(intLoopCounter).SubItems("blnReplaceIfItEndsAtPhrase").Text = strFalse
                End If
                ' If none of the ApplyOn or type radios is checked, the existing text is kept.
                If (rad_app_both.Checked = True) Then
                    lstLIST.Items(intLoopCounter).SubItems("ApplyOn").Text = "Everything"
                ElseIf (rad_app_art.Checked = True) Then
                    lstLIST.Items(intLoopCounter).SubItems("ApplyOn").Text = "Artist only"
                ElseIf (rad_app_title.Checked = True) Then
                    lstLIST.Items(intLoopCounter).SubItems("ApplyOn").Text = "Title only"
                End If
                If (rad_rep_gen.Checked = True) Then
                    lstLIST.Items(intLoopCounter).SubItems("TypeReplace").Text = "General"
                ElseIf (rad_rep_case.Checked = True) Then
                    lstLIST.Items(intLoopCounter).SubItems("TypeReplace").Text = "Case sensitive"
                End If

            Else
                'Add new item...
                itmVewArr = New ListViewItem(0) {}
                ' The array is new, so this test is never true here and the new item goes into
                ' slot 0.
                If (itmVewArr(0) IsNot Nothing) Then
                    'resize item array and adds a space to load another item
                    ReDim Preserve itmVewArr(itmVewArr.GetUpperBound(0) + 1)
                End If

                'Adds an item in the list view
                itmVew = New ListViewItem(txtOld.Text)
                itmVew.Name = "strOldValue"
                itmVew.SubItems(0).Name = "strOldValue"
                ' Tag is the row count before the add, stored as an Integer, where LoadList stores
                ' a string.
                itmVew.Tag = lstLIST.Items.Count 'Item tag is the number from the list (meaning number 1 is the first property)

                itmVew.SubItems.Add(txtNew.Text).Name = "strNewValue"

                'Cheking boolean values to be added
                If (rad_EM_y.Checked = True) Then
                    itmVew.SubItems.Add(strTrue).Name = "blnExactMatch"
                Else
                    itmVew.SubItems.Add(strFalse).Name = "blnExactMatch"
                End If
                If (rad_cs_y.Checked = True) Then
                    itmVew.SubItems.Add(strTrue).Name = "blnCompareValuesCaseSensitive"
                Else
                    itmVew.SubItems.Add(strFalse).Name = "blnCompareValuesCaseSensitive"
                End If
                If (rad_1_y.Checked = True) Then
                    itmVew.SubItems.Add(strTrue).Name = "blnReplaceIfItStartsAtPhrase"
                Else
                    itmVew.SubItems.Add(strFalse).Name = "blnReplaceIfItStartsAtPhrase"
                End If
                If (rad_lst_y.Checked = True) Then
                    itmVew.SubItems.Add(strTrue).Name = "blnReplaceIfItEndsAtPhrase"
                Else
                    itmVew.SubItems.Add(strFalse).Name = "blnReplaceIfItEndsAtPhrase"
                End If

                'Checks the location to which this string is to be applied on
                If (rad_app_both.Checked = True) Then
                    itmVew.SubItems.Add("Everything").Name = "ApplyOn"
                ElseIf (rad_app_art.Checked = True) Then
                    itmVew.SubItems.Add("Artist only").Name = "ApplyOn"
                ElseIf (rad_app_title.Checked = True) Then
                    itmVew.SubItems.Add("Title only").Name = "ApplyOn"
                End If

                'Checks the type of replacing
                If (rad_rep_gen.Checked = True) Then
                    itmVew.SubItems.Add("General").Name = "TypeReplace"
                ElseIf (rad_rep_case.Checked = True) Then
                    itmVew.SubItems.Add("Case sensitive").Name = "TypeReplace"
                End If

                'Load item into the array
                itmVewArr(itmVewArr.GetUpperBound(0)) = itmVew

                'Finally, load array into the listview
                If (itmVewArr(0) IsNot Nothing) Then
                    Me.lstLIST.Items.AddRange(itmVewArr)
                End If

                'Deselects previously selected items
                intItemLocation = intLoopCounter
                For intLoopCounter = 0 To lstLIST.Items.Count - 1
                    'Deselects/deactivates the list
                    lstLIST.Items(intLoopCounter).Selected = False
                    If (lstLIST.Items(intLoopCounter).SubItems("strOldValue").Text = txtOld.Text) Then
                        intItemLocation = intLoopCounter
                    End If
                Next

                'Select, focus and make last added item visible...
                lstLIST.Items(intItemLocation).Focused = True
                ' Selecting the row raises SelectedIndexChanged, which reloads the editor from
                ' this same row.
                lstLIST.Items(intItemLocation).Selected = True
                lstLIST.Items(intItemLocation).EnsureVisible() 'Last step, set item as visible
                lstLIST.Focus()
            End If


            'Finally, resize columns
            lstLIST.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)

            ' Refreshes the count and the buttons after either branch.
            ProcessUpdate()

        Catch ex As Exception
            'displayes any errors here and also writes the procedure's name that is handling the error
            MessageBox.Show(ex.Message & vbCrLf & vbCrLf & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", Me.Name & "." & System.Reflection.MethodInfo.GetCurrentMethod.Name(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Typing updates whether save-entry is enabled, since it needs a non-empty find string.
    ''' </summary>
    Private Sub txtOld_TextChanged(sender As Object, e As EventArgs) Handles txtOld.TextChanged
        ProcessUpdate()
    End Sub

    ''' <summary>
    ''' When exact match is No, every other option radio is disabled but keeps its checked state, so
    ''' btnSaveEntry still writes those values.
    ''' </summary>
    Private Sub ProcessUpdateRadio()
        If rad_EM_n.Checked = True Then
            rad_cs_y.Enabled = False
            rad_cs_n.Enabled = False

            rad_1_y.Enabled = False
            rad_1_n.Enabled = False

            rad_lst_y.Enabled = False
            rad_lst_n.Enabled = False

            rad_app_both.Enabled = False
            rad_app_art.Enabled = False
            rad_app_title.Enabled = False

            rad_rep_gen.Enabled = False
            rad_rep_case.Enabled = False
        Else
            rad_cs_y.Enabled = True
            rad_cs_n.Enabled = True

            rad_1_y.Enabled = True
            rad_1_n.Enabled = True

            rad_lst_y.Enabled = True
            rad_lst_n.Enabled = True

            rad_app_both.Enabled = True
            rad_app_art.Enabled = True
            rad_app_title.Enabled = True

            rad_rep_gen.Enabled = True
            rad_rep_case.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Both radios of the pair call ProcessUpdateRadio, so a switch runs it twice, once for the
    ''' radio losing its check and once for the one gaining it, with the same result.
    ''' </summary>
    Private Sub rad_EM_y_CheckedChanged(sender As Object, e As EventArgs) Handles rad_EM_y.CheckedChanged
        ProcessUpdateRadio()
    End Sub

    Private Sub rad_EM_n_CheckedChanged(sender As Object, e As EventArgs) Handles rad_EM_n.CheckedChanged
        ProcessUpdateRadio()
    End Sub

End Class
