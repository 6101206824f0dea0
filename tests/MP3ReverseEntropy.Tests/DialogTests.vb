Imports System.IO
Imports System.Reflection

''' <summary>
''' The dialogs opened from the main window, each shown as the program shows it and driven through
''' its own buttons.
''' </summary>
Public Class DialogTests

    <Fact>
    Public Sub ReplaceString_ShowsNamePartsAndItsPairsChangeTheList()
        Dim objForm As frmMain = LoadMain(MakeAlbum("Artist - Album", "01 - Artist - Old Song.mp3"))
        Dim objDialog As New frmRemStr
        Try
            ' The folder is set before Show, because the parts listed when the dialog appears come
            ' from a file in that folder.
            strucReplaceObj.strDirectoryPath = CType(GetPrivate(objForm, "dirTrView"), clsCtrlDirTrView).SelectedPath
            objDialog.Show()
            ' "01 - Artist - Old Song" is split at each " - " into three parts.
            Assert.Equal({"01", "Artist", "Old Song"}, objDialog.lstParts.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)

            objDialog.txtRemString.Text = "old"
            objDialog.txtRepWith.Text = "new"
            CallPrivate(objDialog, "btnAdd_Click", objDialog, EventArgs.Empty)
            ' Adding the pair leaves the file-name preview unchanged.
            Assert.Equal("01 - Artist - Old Song", objDialog.txtNewFilename.Text)

            ' The empty part between two dashes has nothing to find, so a double-click adds nothing.
            CallPrivate(objDialog, "LoadFileIntoLstr", WinPath(MakeAlbum("Dashes", "01--artist-song.mp3")), 0)
            ' "01--artist-song" splits at single dashes into four parts, and the second part is
            ' empty.
            Assert.Equal({"01", "", "artist", "song"}, objDialog.lstParts.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray)
            objDialog.lstParts.Items(1).Selected = True
            CallPrivate(objDialog, "lstParts_DoubleClick", objDialog, EventArgs.Empty)
            ' The list still holds only the one pair added through btnAdd.
            Assert.Equal(1, objDialog.lstReplace.Items.Count)
            ' Button1_Click stores the pairs, and the reload applies "old" to "new" to the title.
            ' "Old Song" becomes "new song", so the match ignores case.
            CallPrivate(objDialog, "Button1_Click", objDialog, EventArgs.Empty)
            CallPrivate(objForm, "LoadFiles", True)
            Assert.Equal("01 | Artist | new song", RowText(objForm, 0))
        Finally
            ' The stored pairs are cleared so that later loads apply none of them.
            strucReplaceObj.strReplaceStrings = Nothing
            objDialog.Dispose()
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ManageList_AddLoadRemoveAndSave()
        Dim objForm As frmMain = StartMain("")
        Dim objDialog As New frmManageList
        Try
            objDialog.Show()
            ' The count is taken first because the list may already hold saved entries, so the
            ' checks compare against it rather than a fixed number.
            Dim intCount As Integer = objDialog.lstLIST.Items.Count
            objDialog.txtOld.Text = "zzold"
            objDialog.txtNew.Text = "zznew"
            CallPrivate(objDialog, "btnSaveEntry_Click", objDialog, EventArgs.Empty)
            Assert.Equal(intCount + 1, objDialog.lstLIST.Items.Count)

            ' Choosing a row loads it into the editor.
            CallPrivate(objDialog, "ProcessClear")
            ' The editor is emptied first, so txtOld and txtNew coming back show the values were
            ' loaded from the chosen row.
            CallPrivate(objDialog, "lstLIST_Click", objDialog, EventArgs.Empty)
            Assert.Equal("zzold", objDialog.txtOld.Text)
            Assert.Equal("zznew", objDialog.txtNew.Text)

            ' Saving copies the list into strucListsRef.lstReplaceObj and writes it to the XML
            ' file at strListsXmlFullPath.
            CallPrivate(objDialog, "btnSave_Click", objDialog, EventArgs.Empty)
            Assert.Contains(strucListsRef.lstReplaceObj, Function(r) r.strOldValue = "zzold" AndAlso r.strNewValue = "zznew")
            Assert.Contains("<strOldValue>zzold</strOldValue>", File.ReadAllText(strucListsRef.strListsXmlFullPath))
            ' ProcessTitle uses the saved pair at once: "zzold song" becomes "Zznew song", with
            ' the first letter then capitalised.
            Assert.Equal("Zznew song", ProcessTitle("zzold song", False).strOutput)

            ' Removing the row brings the count back to where it started. The second save writes a
            ' file with no trace of the pair.
            CallPrivate(objDialog, "brnRemove_Click", objDialog, EventArgs.Empty)
            Assert.Equal(intCount, objDialog.lstLIST.Items.Count)
            CallPrivate(objDialog, "btnSave_Click", objDialog, EventArgs.Empty)
            Assert.DoesNotContain("zzold", File.ReadAllText(strucListsRef.strListsXmlFullPath))
        Finally
            objDialog.Dispose()
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Edit_ProcessCapitalizeAlbumArtistAndOk()
        ' The file names the artist "x" while the folder names "Band", so the album-artist box has
        ' something to change.
        Dim objForm As frmMain = LoadMain(MakeAlbum("Band - Album", "01 - x - first song.mp3"))
        Dim objDialog As New frmEdit
        Try
            objForm.lstMAIN.Items(0).Selected = True
            ' The current-file fields are filled before Show because the dialog starts from them.
            strucManuEditObj.strCurrentFileName = "01 - x - first song.mp3"
            strucManuEditObj.strCurrentTrack = "01"
            strucManuEditObj.strCurrentArtist = "X"
            strucManuEditObj.strCurrentTitle = "First song"
            objDialog.Show()

            ' txtTitle is made the active control before the case buttons are pressed, and each
            ' button's result is read back from that box.
            objDialog.ActiveControl = objDialog.txtTitle
            objDialog.txtTitle.Text = "first song (live)"
            ' Process gives "first song (live)" a capital first letter only. The buttons that
            ' follow capitalise each word, upper-case everything, then lower-case everything.
            CallPrivate(objDialog, "btnProcess_Click", objDialog, EventArgs.Empty)
            Assert.Equal("First song (live)", objDialog.txtTitle.Text)
            CallPrivate(objDialog, "btnCap_First_Click", objDialog, EventArgs.Empty)
            Assert.Equal("First Song (Live)", objDialog.txtTitle.Text)
            CallPrivate(objDialog, "btnCap_all_Click", objDialog, EventArgs.Empty)
            Assert.Equal("FIRST SONG (LIVE)", objDialog.txtTitle.Text)
            CallPrivate(objDialog, "btnDeCap_Click", objDialog, EventArgs.Empty)
            Assert.Equal("first song (live)", objDialog.txtTitle.Text)

            ' Ticking the album-artist box replaces the artist with the folder's artist, "Band".
            objDialog.chkAbumArtist.Checked = True
            Assert.Equal("Band", objDialog.txtArtist.Text)

            ' OK stores the edit as the pending entry, which ProcessApplyManualEdit then applies.
            ' The lower-case title is kept as typed, not capitalised again.
            CallPrivate(objDialog, "Button1_Click", objDialog, EventArgs.Empty)
            CallPrivate(objForm, "ProcessApplyManualEdit")
            Assert.Equal("01 | Band | first song (live)", RowText(objForm, 0))
        Finally
            strucManuEditObj.objEntry = Nothing
            objDialog.Dispose()
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FileProperties_ShowsFileAndWritesTheEditedTag()
        Dim strPath As String = MakeAlbum("Artist - Album", "01 - Artist - One.mp3")
        Dim objForm As frmMain = LoadMain(strPath)
        Dim objDialog As New frmProp
        Try
            strucManuEditObj.strCurrentFileName = "01 - Artist - One.mp3"
            ' The dialog finds the file from strCurrentFileName together with strFilePathOnly,
            ' given here in WinPath form.
            strucManuEditObj.strFilePathOnly = WinPath(strPath)
            objDialog.Show()
            Dim lblInfo As Label = GetPrivate(objDialog, "lblInfo")
            ' The size and bitrate shown are those of the test's sound file.
            Assert.Contains("Size: 15884 bytes", lblInfo.Text)
            Assert.Contains("Bitrate: 128 kbps", lblInfo.Text)

            CType(GetPrivate(objDialog, "txtTitle"), TextBox).Text = "Tagged"
            CType(GetPrivate(objDialog, "txtTrack"), TextBox).Text = "4"
            ' OK writes the tag into the file. Reading it back with TagLib shows the title and
            ' track 4, which TagLib holds as an unsigned number.
            CallPrivate(objDialog, "btnOK_Click", objDialog, EventArgs.Empty)
            Using objFile As TagLib.File = TagLib.File.Create(Path.Combine(strPath, "01 - Artist - One.mp3"))
                Assert.Equal("Tagged", objFile.Tag.Title)
                Assert.Equal(4UI, objFile.Tag.Track)
            End Using
        Finally
            objDialog.Dispose()
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub OtherOptions_ApplyStoresTheSettings()
        Dim objForm As frmMain = StartMain("")
        Dim objDialog As New frmOpt
        ' The saved CleanTag value is kept so it can be restored in Finally.
        Dim blnCleanTag As Boolean = Global.MP3_Reverse_Entropy.My.MySettings.Default.CleanTag
        Try
            objDialog.Show()
            ' The checkbox is set to the opposite of the saved value, so the test proves a change
            ' whatever that value was.
            objDialog.chkCleanTag.Checked = Not blnCleanTag
            CallPrivate(objDialog, "btnOK_Click", objDialog, EventArgs.Empty)
            ' OK must copy the new value both into strucGnOptObj and into the saved settings.
            Assert.Equal(Not blnCleanTag, strucGnOptObj.blnCleanTags)
            Assert.Equal(Not blnCleanTag, Global.MP3_Reverse_Entropy.My.MySettings.Default.CleanTag)
        Finally
            Global.MP3_Reverse_Entropy.My.MySettings.Default.CleanTag = blnCleanTag
            objDialog.Dispose()
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub About_ShowsTitleVersionAndCopyrightOfTheProgram()
        Dim objForm As frmMain = StartMain("")
        Dim strInfo As String = Nothing
        ' The tick waits for a visible frmAbout, stops the timer so it acts only once, reads the
        ' label and closes the box while btnAbout_Click runs.
        Dim objTimer As New Timer With {.Interval = 100}
        AddHandler objTimer.Tick, Sub()
                                      Dim objAbout As frmAbout = Application.OpenForms.OfType(Of frmAbout).FirstOrDefault
                                      If objAbout Is Nothing OrElse Not objAbout.Visible Then Return
                                      objTimer.Stop()
                                      strInfo = objAbout.lblInfo.Text
                                      objAbout.Close()
                                  End Sub
        Try
            objTimer.Start()
            CallPrivate(objForm, "btnAbout_Click", objForm, EventArgs.Empty)
            ' The expected texts are read from the program assembly's own attributes rather than
            ' written out in the test.
            Dim objAssembly As Assembly = GetType(frmAbout).Assembly
            Assert.Contains(objAssembly.GetCustomAttribute(Of AssemblyTitleAttribute).Title, strInfo)
            Assert.Contains("Version " & objAssembly.GetName.Version.ToString, strInfo)
            Assert.Contains(objAssembly.GetCustomAttribute(Of AssemblyCopyrightAttribute).Copyright, strInfo)
        Finally
            objForm.Dispose()
        End Try
    End Sub

End Class
