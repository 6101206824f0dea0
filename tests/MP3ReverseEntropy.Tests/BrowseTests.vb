Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' Choosing a folder in the tree and the jobs on the listed rows.
''' </summary>
Public Class BrowseTests

    ''' <summary>
    ''' The folder name and two file names, listed out of order and in mixed case, must come back as
    ''' rows sorted by track, with each title's first letter capitalised and underscores made
    ''' spaces. For example, "02 - artist - second_song.mp3" becomes track 02, artist "Artist",
    ''' title "Second song", and the album fields come from "Artist - Album (2004)".
    ''' </summary>
    <Fact>
    Public Sub Browse_FolderFromTree_ListsParsedRowsAlbumCountsAndCover()
        Dim strPath As String = MakeAlbum("Artist - Album (2004)", "02 - artist - second_song.mp3", "01 - Artist - First Song.mp3")
        ' This 300 by 300 JPEG named folder.jpg gives the folder a cover. That is what makes
        ' picCOV.Image non-null below and what supplies the caption checked after the
        ' double-click.
        Using objBitmap As New Bitmap(300, 300)
            objBitmap.Save(Path.Combine(strPath, "folder.jpg"), ImageFormat.Jpeg)
        End Using
        Dim objForm As frmMain = LoadMain(strPath)
        Try
            Assert.Equal(2, objForm.lstMAIN.Items.Count)
            Assert.Equal("01 | Artist | First song", RowText(objForm, 0))
            Assert.Equal("02 | Artist | Second song", RowText(objForm, 1))
            Assert.Equal("Artist", objForm.txtArtist.Text)
            Assert.Equal("Album", objForm.txtTitle.Text)
            Assert.Equal("2004", objForm.txtYear.Text)
            Assert.Equal("Sound files: 2", objForm.ToolStripStatusLabel2.Text)
            ' The first status label counts every file in the folder, so the cover makes three
            ' files against the two sound files shown in the second label.
            Assert.EndsWith("[3 files]", objForm.ToolStripStatusLabel1.Text)
            Assert.NotNull(objForm.picCOV.Image)

            ' A double-click opens the cover view; Escape closes it and gives the main window back.
            Dim strCaption As String = ""
            ' The tick handler waits until a frmCOV is visible and stops the timer first so it
            ' acts only once. It then keeps the caption and sends Escape, all on the form thread
            ' while the double-click call below is running.
            Dim objTimer As New Timer With {.Interval = 100}
            AddHandler objTimer.Tick, Sub()
                                          Dim objCover As frmCOV = Application.OpenForms.OfType(Of frmCOV).FirstOrDefault
                                          If objCover Is Nothing OrElse Not objCover.Visible Then Return
                                          objTimer.Stop()
                                          strCaption = objCover.Text
                                          CallPrivate(objCover, "frmCOV_KeyDown", objCover, New KeyEventArgs(Keys.Escape))
                                      End Sub
            objTimer.Start()
            CallPrivate(objForm, "picCOV_DoubleClick", objForm.picCOV, EventArgs.Empty)
            ' The caption is expected to be the cover file's own name.
            Assert.Equal("folder.jpg", strCaption)
            ' The main window must be enabled again once the cover view has closed.
            Assert.True(objForm.Enabled)

            ' Typed album fields preview the new folder name.
            objForm.txtYear.Text = "1999"
            ' Only the year was changed, from 2004 to 1999, so the preview shows the name rebuilt
            ' from the three album boxes in the form "Artist - Title (Year)".
            Assert.Equal("Preview album name: 'Artist - Album (1999)'", objForm.lblRenProcess.Text)

            ' F5 rebuilds the tree and selects the same folder again.
            CallPrivate(objForm, "frmMain_KeyDown", objForm, New KeyEventArgs(Keys.F5))
            ' The tree's SelectedPath is compared with the album path through WinPath, as every
            ' tree path in these tests is.
            Assert.Equal(WinPath(strPath), CType(GetPrivate(objForm, "dirTrView"), clsCtrlDirTrView).SelectedPath)
        Finally
            ' Disposing in Finally closes the form even when an assertion fails, so it cannot
            ' carry into the next test.
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Browse_DiscFolder_FillsDiscNumber()
        ' A folder name ending in "(CD2)" is expected to fill the disc box with 2.
        Dim strPath As String = MakeAlbum("Album (CD2)", "01 - Artist - One.mp3")
        Dim objForm As frmMain = LoadMain(strPath)
        Try
            Assert.Equal("2", objForm.txtDISC.Text)
        Finally
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Browse_TrackSavedAsFirstColumn_RowWithNoTrackNumberListedWithEmptyTrack()
        ' ColumnPos is the saved column order as a string of digits. "102345" is expected to put
        ' Track in the first column, as the assertion on its index checks.
        Global.MP3_Reverse_Entropy.My.MySettings.Default.ColumnPos = "102345"
        ' The middle file has no track number, and "03 - mamma mia.mp3" has no artist part, so the
        ' first column's values are not all found.
        Dim objForm As frmMain = LoadMain(MakeAlbum("ABBA - Gold [1992]", "01 - abba - waterloo.mp3", "abba - dancing queen.mp3", "03 - mamma mia.mp3"))
        Try
            ' The first value follows its found flag as the other columns do, so no error box
            ' leaves the list empty.
            Assert.Equal(0, objForm.lstMAIN.Columns("Track").Index)
            Assert.Equal(3, objForm.lstMAIN.Items.Count)
            ' The row is found by its Tag, which holds the file name, rather than by its position
            ' in the list.
            Dim intRow As Integer = objForm.lstMAIN.Items.Cast(Of ListViewItem).Single(Function(objItem) objItem.Tag = "abba - dancing queen.mp3").Index
            ' The missing track shows as an empty first cell before " | ", while the artist and
            ' the capitalised title are still filled.
            Assert.Equal(" | ABBA | Dancing queen", RowText(objForm, intRow))
        Finally
            objForm.Dispose()
            ' The saved order is cleared here so that it does not carry into later tests.
            Global.MP3_Reverse_Entropy.My.MySettings.Default.ColumnPos = ""
        End Try
    End Sub

    <Fact>
    Public Sub Options_ArtistTitleToggle_ReloadsSwapped()
        Dim objForm As frmMain = LoadMain(MakeAlbum("Artist - Album", "01 - Artist - First Song.mp3"))
        Try
            ' Checked is set by hand because the click handler is called directly; a real click
            ' would have toggled it first. The handler then reloads the list with artist and title
            ' swapped.
            objForm.btnToggleAT.Checked = True
            CallPrivate(objForm, "btnToggleAT_Click", objForm, EventArgs.Empty)
            ' The swapped values keep their case from the name ("First Song"), unlike the title in
            ' the first test, where the same name gave "First song".
            Assert.Equal("01 | First Song | Artist", RowText(objForm, 0))
        Finally
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Options_MoveFeaturingOnOrOff_OnePartNameGetsTheAlbumArtist()
        ' This name has no " - " separators: "02.abba-knowing me knowing you".
        Dim objForm As frmMain = LoadMain(MakeAlbum("ABBA - Gold [1992]", "02.abba-knowing me knowing you.mp3"))
        Try
            objForm.mnuOPT_DashTrNo.Checked = False
            objForm.btnDashSpace.Checked = True
            ' The same assertion is run with featuring both on and off, which shows the row does
            ' not depend on that option.
            For Each blnFeat As Boolean In {True, False}
                objForm.btnFeat.Checked = blnFeat
                CallPrivate(objForm, "btnFeat_Click", objForm, EventArgs.Empty)
                ' The whole name becomes the title with its first letter capitalised, the track
                ' stays empty and the artist comes from the album folder, "ABBA".
                Assert.Equal(" | ABBA | 02.Abba-knowing me knowing you", RowText(objForm, 0))
            Next
        Finally
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub TrackNumbers_RemoveAllThenAddInTrackOrder()
        Dim objForm As frmMain = LoadMain(MakeAlbum("Artist - Album", "10 - Artist - Ten.mp3", "2 - Artist - Two.mp3"))
        Try
            ' Row 0 gets 01 for Two and row 1 gets 02 for Ten, so the new numbers follow the old
            ' numeric order (2 before 10) and are padded to two digits.
            CallPrivate(objForm, "ProcessAddTrackNumbersIncre")
            Assert.Equal("01 | Artist | Two", RowText(objForm, 0))
            Assert.Equal("02 | Artist | Ten", RowText(objForm, 1))

            ' Cleaning the track numbers empties every track cell and keeps the row order.
            CallPrivate(objForm, "mnuTrackClean_Click", objForm, EventArgs.Empty)
            Assert.Equal(" | Artist | Two", RowText(objForm, 0))
            Assert.Equal(" | Artist | Ten", RowText(objForm, 1))
        Finally
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ColumnClick_AfterTitleDraggedFirst_SortsByColumn_SecondClickReverses()
        Dim objForm As frmMain = LoadMain(MakeAlbum("Artist - Album", "01 - Artist - Bravo.mp3", "02 - Artist - Alpha.mp3"))
        Try
            Dim intTitle As Integer = objForm.lstMAIN.Columns("Title").Index
            ' A header dragged to the first place keeps its values under it after a reload.
            objForm.lstMAIN.Columns(intTitle).DisplayIndex = 0
            ' The list is reloaded after Title has moved to display position 0. The checks that
            ' follow read cells by the columns' Index, which shows each value still sits under its
            ' own header.
            CallPrivate(objForm, "LoadFiles", True)
            Assert.Equal("Bravo", objForm.lstMAIN.Items(0).SubItems(intTitle).Text)
            Assert.Equal("01", objForm.lstMAIN.Items(0).SubItems(objForm.lstMAIN.Columns("Track").Index).Text)
            ' The first click sorts by title ascending, putting Alpha (track 02) first. The second
            ' click on the same column reverses it, so Bravo leads again.
            CallPrivate(objForm, "lstMAIN_ColumnClick", objForm, New ColumnClickEventArgs(intTitle))
            Assert.Equal("02 | Artist | Alpha", RowText(objForm, 0))
            CallPrivate(objForm, "lstMAIN_ColumnClick", objForm, New ColumnClickEventArgs(intTitle))
            Assert.Equal("01 | Artist | Bravo", RowText(objForm, 0))
        Finally
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ManualEdit_TitleSurvivesReloadFromCache()
        Dim objForm As frmMain = LoadMain(MakeAlbum("Artist - Album", "01 - Artist - First Song.mp3"))
        Try
            ' One entry names a file by its file name and carries the new track, artist and title
            ' for it.
            Dim objEntry As New stucManualEditEntry
            objEntry.strFileName = "01 - Artist - First Song.mp3"
            objEntry.strNewTrackNumber = "07"
            objEntry.strNewArtist = "Artist"
            objEntry.strNewTitle = "New Title"
            ' The pending edits live in the shared strucManuEditObj, which ProcessApplyManualEdit
            ' reads. It is reset to Nothing in Finally so that later tests see no edit.
            strucManuEditObj.objEntry = {objEntry}
            CallPrivate(objForm, "ProcessApplyManualEdit")
            Assert.Equal("07 | Artist | New Title", RowText(objForm, 0))

            ' An option toggle reloads the list: anew, then, without track auto-detection, from
            ' the cache, where the edit flags decide.
            CallPrivate(objForm, "btnCapParen_Click", objForm, EventArgs.Empty)
            Assert.Equal("07 | Artist | New Title", RowText(objForm, 0))
            objForm.mnuOPT_DashTrNo.Checked = False
            CallPrivate(objForm, "btnCapParen_Click", objForm, EventArgs.Empty)
            Assert.Equal("07 | Artist | New Title", RowText(objForm, 0))
            ' The cached record for the first file in strFPA.objFilePropObjArray holds all three
            ' edited values, which is what lets the reload from cache keep them.
            Assert.Equal("New Title", strFPA.objFilePropObjArray(0).strTitle)
            Assert.Equal("07", strFPA.objFilePropObjArray(0).strTrack)
            Assert.Equal("Artist", strFPA.objFilePropObjArray(0).strArtist)
        Finally
            strucManuEditObj.objEntry = Nothing
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ToggleRow_SwapsArtistAndTitle()
        Dim objForm As frmMain = LoadMain(MakeAlbum("Artist - Album", "01 - Artist - First Song.mp3"))
        Try
            ' Only the selected rows are toggled, so row 0 is selected first.
            objForm.lstMAIN.Items(0).Selected = True
            CallPrivate(objForm, "ProcessApplyManualToggle")
            Assert.Equal("01 | First Song | Artist", RowText(objForm, 0))

            ' Reloaded from the cache, the row keeps both swapped values.
            objForm.mnuOPT_DashTrNo.Checked = False
            CallPrivate(objForm, "btnCapParen_Click", objForm, EventArgs.Empty)
            Assert.Equal("01 | First Song | Artist", RowText(objForm, 0))
        Finally
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Clipboard_LinesReplaceTheNamesInFileOrder()
        ' These names carry no track, artist or title, so everything in the rows comes from the
        ' clipboard.
        Dim objForm As frmMain = LoadMain(MakeAlbum("Artist - Album", "track1.mp3", "track2.mp3", "track3.mp3"))
        Try
            ' The clipboard holds one line per file, separated by vbLf.
            Clipboard.SetText("01 - Artist - One" & vbLf & "02 - Artist - Two" & vbLf & "03 - Artist - Three")
            ' The lines are given out in file order: the first line goes to track1.mp3, and so on.
            CallPrivate(objForm, "ProcessTracksFromClipboard")
            Assert.Equal("01 | Artist | One", RowText(objForm, 0))
            Assert.Equal("02 | Artist | Two", RowText(objForm, 1))
            Assert.Equal("03 | Artist | Three", RowText(objForm, 2))
        Finally
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DeleteFile_RemovesFileAndReloads()
        Dim strPath As String = MakeAlbum("Artist - Album", "01 - Artist - One.mp3", "02 - Artist - Two.mp3")
        Dim objForm As frmMain = LoadMain(strPath)
        Try
            ' The selected row decides which file is deleted.
            objForm.lstMAIN.Items(0).Selected = True
            CallPrivate(objForm, "ProcessDeleteFile")
            ' The file must be gone from disk, not just from the list, and the reload must leave a
            ' single row.
            Assert.False(File.Exists(Path.Combine(strPath, "01 - Artist - One.mp3")))
            Assert.Equal(1, objForm.lstMAIN.Items.Count)
        Finally
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub PlayAndSearch_HandTheFileAndTheSearchToTheOpener()
        ' This folder name has no " - " separators, and the file uses bare dashes.
        Dim strPath As String = MakeAlbum("abba gold 1992", "01-abba-dancing queen.mp3")
        ' The test's own xdg-open, first on PATH, writes down what it is handed.
        Dim strBin As String = Path.Combine(Path.GetTempPath, "mp3re-tests", Guid.NewGuid.ToString("N"))
        ' opened.txt gets one line for each call, because the script appends its first argument
        ' with ">>".
        Dim strOut As String = Path.Combine(strBin, "opened.txt")
        Directory.CreateDirectory(strBin)
        File.WriteAllText(Path.Combine(strBin, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & strOut & """" & vbLf)
        ' The script is made executable, and chmod is waited on, before anything can call it.
        Process.Start("chmod", "+x """ & Path.Combine(strBin, "xdg-open") & """").WaitForExit()
        Dim strSystemPath As String = Environment.GetEnvironmentVariable("PATH")
        ' The test folder goes before the system PATH so its script is found first. The old PATH
        ' is restored in Finally.
        Environment.SetEnvironmentVariable("PATH", strBin & Path.PathSeparator & strSystemPath)
        Dim objForm As frmMain = LoadMain(strPath)
        Try
            ' F12 is pressed once with no row selected. The output ends up with exactly two lines,
            ' so this press hands nothing to the opener.
            CallPrivate(objForm, "frmMain_KeyDown", objForm, New KeyEventArgs(Keys.F12))
            objForm.lstMAIN.Items(0).Selected = True
            CallPrivate(objForm, "frmMain_KeyDown", objForm, New KeyEventArgs(Keys.F12))
            ' The opener runs as its own process, so the test waits for the file to appear instead
            ' of reading it at once.
            WaitFor(Function() File.Exists(strOut))
            CallPrivate(objForm, "mnu_ctx_inet_Click", objForm, EventArgs.Empty)
            WaitFor(Function() File.ReadAllLines(strOut).Length > 1)
            ' The search URL carries the file name with its space encoded as "%20", after the full
            ' path to the file that was played.
            Assert.Equal({Path.Combine(strPath, "01-abba-dancing queen.mp3"), "http://www.google.com/search?q=01-abba-dancing%20queen.mp3"}, File.ReadAllLines(strOut))
            Assert.True(File.Exists(File.ReadAllLines(strOut)(0)))
        Finally
            Environment.SetEnvironmentVariable("PATH", strSystemPath)
            objForm.Dispose()
        End Try
    End Sub

End Class
