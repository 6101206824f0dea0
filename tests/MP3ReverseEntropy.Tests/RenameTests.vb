Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' Rename (F8), the cover made folder.jpg, the ID3 tags written and read, and the disc split.
''' </summary>
Public Class RenameTests

    ''' <summary>
    ''' The picture is blank, and only its size matters: the size shows which of several pictures
    ''' became the cover.
    ''' </summary>
    Private Shared Sub SavePicture(ByVal strFile As String, ByVal intSize As Integer)
        Using objBitmap As New Bitmap(intSize, intSize)
            objBitmap.Save(strFile, ImageFormat.Jpeg)
        End Using
    End Sub

    <Fact>
    Public Sub Rename_AlbumFolderFilesTagsAndCover()
        Dim strPath As String = MakeAlbum("artist - album (2004)", "01 - artist - first_song.mp3", "02 - artist - second song.mp3", "03 - artist - THIRD SONG.mp3")
        ' The two pictures differ in size, 30 against 40, so the cover's width below tells which
        ' one was chosen.
        SavePicture(Path.Combine(strPath, "front.jpg"), 30)
        SavePicture(Path.Combine(strPath, "back.jpg"), 40)
        ' The planned folder name capitalises the artist and album and keeps the year in
        ' parentheses.
        Dim strNewPath As String = Path.Combine(Path.GetDirectoryName(strPath), "Artist - Album (2004)")
        Dim objForm As frmMain = LoadMain(strPath)
        Try
            ' The genre is typed before the rename so that it is written into every tag.
            objForm.txtGenre.Text = "Rock"
            CallPrivate(objForm, "ProcessRename")
            ' The test polls blnRenameComplete instead of relying on ProcessRename having finished
            ' when it returns.
            WaitFor(Function() CBool(GetPrivate(objForm, "blnRenameComplete")))

            ' "first_song" and "THIRD SONG" both come out as capitalised first words. front.jpg
            ' became folder.jpg, while back.jpg kept its name.
            Assert.Equal({"01 - Artist - First song.mp3", "02 - Artist - Second song.mp3", "03 - Artist - Third song.mp3", "back.jpg", "folder.jpg"}, _
                         Directory.GetFiles(strNewPath).Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray)
            For intRow As Integer = 0 To 2
                Assert.Equal("File renamed successfully", objForm.lstMAIN.Items(intRow).SubItems("Renamed").Text)
            Next
            ' The tag takes track 2 and the year 2004 from the names, the album artist from the
            ' folder and the genre from the box.
            Using objFile As TagLib.File = TagLib.File.Create(Path.Combine(strNewPath, "02 - Artist - Second song.mp3"))
                Assert.Equal(2UI, objFile.Tag.Track)
                Assert.Equal("Artist", objFile.Tag.FirstPerformer)
                Assert.Equal("Second song", objFile.Tag.Title)
                Assert.Equal("Album", objFile.Tag.Album)
                Assert.Equal("Artist", objFile.Tag.FirstAlbumArtist)
                Assert.Equal(2004UI, objFile.Tag.Year)
                Assert.Equal("Rock", objFile.Tag.FirstGenre)
            End Using
            ' A width of 30 shows that front.jpg, not back.jpg, became folder.jpg.
            Using objCover As Image = Image.FromFile(Path.Combine(strNewPath, "folder.jpg"))
                Assert.Equal(30, objCover.Width)
            End Using
        Finally
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Rename_ArtistSavedAsFirstColumn_FilesRenamedAndTagged()
        Dim strPath As String = MakeAlbum("ABBA - Gold [1992]", "01 - abba - waterloo.mp3", "02 - abba - dancing queen.mp3")
        ' "[1992]" in the old folder name becomes "(1992)" in the new one.
        Dim strNewPath As String = Path.Combine(Path.GetDirectoryName(strPath), "ABBA - Gold (1992)")
        ' "120345" is expected to put Artist in the first column, as the assertion on its index
        ' checks.
        Global.MP3_Reverse_Entropy.My.MySettings.Default.ColumnPos = "120345"
        Dim objForm As frmMain = LoadMain(strPath)
        Try
            ' Each row's first value is found by its column's name, so Rename reaches no error box.
            Assert.Equal(0, objForm.lstMAIN.Columns("Artist").Index)
            Assert.Equal("01 | ABBA | Waterloo", RowText(objForm, 0))
            CallPrivate(objForm, "ProcessRename")
            WaitFor(Function() CBool(GetPrivate(objForm, "blnRenameComplete")))

            Assert.Equal({"01 - ABBA - Waterloo.mp3", "02 - ABBA - Dancing queen.mp3"}, _
                         Directory.GetFiles(strNewPath).Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s, StringComparer.Ordinal).ToArray)
            Using objFile As TagLib.File = TagLib.File.Create(Path.Combine(strNewPath, "01 - ABBA - Waterloo.mp3"))
                Assert.Equal("ABBA", objFile.Tag.FirstPerformer)
                Assert.Equal("Waterloo", objFile.Tag.Title)
            End Using
        Finally
            objForm.Dispose()
            ' The saved order is cleared so that it does not carry into later tests.
            Global.MP3_Reverse_Entropy.My.MySettings.Default.ColumnPos = ""
        End Try
    End Sub

    <Fact>
    Public Sub Rename_AnotherFolderHasThePlannedName_FilesRenamedInTheirOwnFolder()
        ' "Artist - Album 2004" plans the name "Artist - Album (2004)", and a folder with that
        ' name and another file in it is made next to it.
        Dim strPath As String = MakeAlbum("Artist - Album 2004", "01 - artist - first song.mp3")
        Dim strOther As String = Path.Combine(Path.GetDirectoryName(strPath), "Artist - Album (2004)")
        Directory.CreateDirectory(strOther)
        File.WriteAllBytes(Path.Combine(strOther, "01 - other - x.mp3"), SilentMp3())
        Dim objForm As frmMain = LoadMain(strPath)
        Try
            CallPrivate(objForm, "ProcessRename")
            WaitFor(Function() CBool(GetPrivate(objForm, "blnRenameComplete")))

            ' The album folder keeps its name; its files are renamed in it, and the other folder
            ' is left alone.
            Assert.Equal({Path.Combine(strPath, "01 - Artist - First song.mp3")}, Directory.GetFiles(strPath))
            Assert.Equal({Path.Combine(strOther, "01 - other - x.mp3")}, Directory.GetFiles(strOther))
            Assert.Equal("File renamed successfully", objForm.lstMAIN.Items(0).SubItems("Renamed").Text)
            ' The tree stays on the original folder, since that folder was not renamed.
            Assert.Equal(WinPath(strPath), CType(GetPrivate(objForm, "dirTrView"), clsCtrlDirTrView).SelectedPath)
        Finally
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Id3_FillRowFromTag_FillEmptyAndSupersedeOnLoad()
        ' Only the two .mp3 files get tags, so the .wav row has no tag to read.
        Dim strPath As String = MakeAlbum("Artist - Album", "01 - Artist - One.mp3", "02 - Artist - Two.wav", "untitled.mp3")
        For Each strName As String In {"01 - Artist - One.mp3", "untitled.mp3"}
            Using objFile As TagLib.File = TagLib.File.Create(Path.Combine(strPath, strName))
                objFile.Tag.Performers = {"Tag Artist"}
                objFile.Tag.Title = "Tag Title"
                ' The tag's track 5 differs from the 01 in the first file's name, so the row shows
                ' which source won.
                objFile.Tag.Track = 5
                objFile.Save()
            End Using
        Next
        Dim objForm As frmMain = LoadMain(strPath)
        Try
            ' Fill empty fields from ID3-tag: a name without track and artist takes them from the tag.
            objForm.mnuReadMisID3.Checked = True
            CallPrivate(objForm, "mnuReadMisID3_Click", objForm, EventArgs.Empty)
            ' Row 0 already has all its fields from the name and is left alone. "untitled.mp3"
            ' takes track 5 and the artist from the tag but keeps the title from its name.
            Assert.Equal("01 | Artist | One", RowText(objForm, 0))
            Assert.Equal("5 | Tag Artist | Untitled", RowText(objForm, 2))
            ' The option is turned off again so the next step starts from the names alone.
            objForm.mnuReadMisID3.Checked = False
            CallPrivate(objForm, "mnuReadMisID3_Click", objForm, EventArgs.Empty)

            objForm.lstMAIN.Items(0).Selected = True
            ' Reading by hand for the selected row replaces all three fields with the tag's
            ' values.
            CallPrivate(objForm, "ProcessReadID3MissingManual", False)
            Assert.Equal("5 | Tag Artist | Tag Title", RowText(objForm, 0))

            ' Supersede ID3-tag over filename: the tag gives the artist and title, also with 'Move
            ' featuring' off; a file whose tag cannot be read gives empty fields and no error.
            objForm.btnFeat.Checked = False
            objForm.mnu_AlwRdID3.Checked = True
            CallPrivate(objForm, "mnu_AlwRdID3_Click", objForm, EventArgs.Empty)
            Assert.Equal("Tag Artist", objForm.lstMAIN.Items(0).SubItems("Artist").Text)
            ' The tag's "Tag Title" is passed through the title processing, which keeps only the
            ' first letter capital.
            Assert.Equal("Tag title", objForm.lstMAIN.Items(0).SubItems("Title").Text)
            Assert.Equal(" |  | ", RowText(objForm, 1))
            ' The first file's bitrate, 128 kbps, is cached in strFPA along with its name parts.
            Assert.Equal("128 kbps", strFPA.objFilePropObjArray(0).strBitRate)
        Finally
            objForm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SplitDiscs_MovesTracksIntoCdFolders()
        ' The first digit of each three-digit track number gives the disc: 1xx tracks go to disc 1
        ' and 2xx tracks to disc 2.
        Dim strPath As String = MakeAlbum("Artist - Album", "101 - Artist - A.mp3", "102 - Artist - B.mp3", "201 - Artist - C.mp3", "202 - Artist - D.mp3")
        Dim objForm As frmMain = LoadMain(strPath)
        Try
            ' The multiple-disc notice is filled on load, before any split is done.
            Assert.StartsWith("Multiple discs detected in 1 folder: 2 discs", objForm.lblMULTI.Text)
            ' The split returns True and moves each disc's tracks into CD1 and CD2 folders made
            ' inside the album folder.
            Assert.True(ProcessSplitFilesInDirs(WinPath(strPath)))
            Assert.Equal(2, Directory.GetFiles(Path.Combine(strPath, "CD1")).Length)
            Assert.True(File.Exists(Path.Combine(strPath, "CD2", "201 - Artist - C.mp3")))
        Finally
            objForm.Dispose()
        End Try
    End Sub

End Class
