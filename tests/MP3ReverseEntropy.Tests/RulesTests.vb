Imports System.IO
Imports ApplyOn = MP3_Reverse_Entropy.clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn
Imports TypeReplace = MP3_Reverse_Entropy.clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace

''' <summary>
''' The rules that shape every listed name, and the replace list's rules applied through
''' ProcessArtist and ProcessTitle.
''' </summary>
Public Class RulesTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this initializer captures the program's shared
    ''' replace list before the constructor swaps in an empty one, and Dispose can put it back.
    ''' </summary>
    Private lstSaved As List(Of clsRevEntroReplaceFormatType) = strucListsRef.lstReplaceObj

    Public Sub New()
        ' Each test starts with no rules, so only the rules it adds through AddRule shape
        ' ProcessArtist and ProcessTitle.
        strucListsRef.lstReplaceObj = New List(Of clsRevEntroReplaceFormatType)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restoring the saved list keeps rules added here from reaching the other test classes.
        strucListsRef.lstReplaceObj = lstSaved
    End Sub

    ''' <summary>
    ''' Arguments follow the rule constructor's order: text to find, replacement, case sensitive,
    ''' apply at start, apply at end, artist/title target, rule type, exact word match.
    ''' </summary>
    Private Shared Sub AddRule(ByVal strOld As String, ByVal strNew As String, ByVal blnCaseSensitive As Boolean, ByVal blnStart As Boolean, ByVal blnEnd As Boolean, _
                               ByVal objApplyOn As ApplyOn, ByVal objType As TypeReplace, ByVal blnExact As Boolean)
        strucListsRef.lstReplaceObj.Add(New clsRevEntroReplaceFormatType(strOld, strNew, blnCaseSensitive, blnStart, blnEnd, objApplyOn, objType, blnExact))
    End Sub

    <Fact>
    Public Sub RepairXdash_SpacesBothSidesOfEachDash()
        ' Each dash gets one space on either side; an already spaced dash, as in "a - b", stays
        ' unchanged rather than gaining extra spaces.
        Assert.Equal("01 - Artist - Title", ProcessRepairXdash("01 -Artist -Title"))
        Assert.Equal("x - y", ProcessRepairXdash("x- y"))
        Assert.Equal("a - b", ProcessRepairXdash("a - b"))
    End Sub

    <Fact>
    Public Sub Title_CapitalizesAfterLeadingNumber()
        Assert.Equal("1 Song", ProcessTitle("1 song", False).strOutput)
    End Sub

    <Fact>
    Public Sub FindYear_FourDigitGroupWins()
        ' A four-digit group is chosen whether it comes before or after the two-digit one; with no
        ' four-digit group, "21" is taken.
        Assert.Equal("2004", ProcessAlbumName_FindYear("Best 2004 Vol 12").strTrackNumber)
        Assert.Equal("2004", ProcessAlbumName_FindYear("Vol 12 Best 2004").strTrackNumber)
        Assert.Equal("21", ProcessAlbumName_FindYear("Album 21").strTrackNumber)
    End Sub

    <Fact>
    Public Sub TrackCleanUp_RemovesNumberAndSeparators()
        ' Both the number glued to "abc" and the " - " separator go, leaving one space: "abc01 -
        ' x" becomes "abc x".
        Assert.Equal("abc x", ProcessTrack_CleanUp("abc01 - x", "01"))
        Assert.Equal("Song", ProcessTrack_CleanUp("01. Song", "01"))
    End Sub

    <Fact>
    Public Sub Artist_EmptiedByRules_ReportsForRetry()
        ' An exact rule that empties the whole artist leaves nothing, which must come back flagged
        ' as an error.
        AddRule("gone", "", False, True, True, ApplyOn.ARTIST_ONLY, TypeReplace.GENERAL, True)
        Dim objOut As strucOutputARTTIL = ProcessArtist("gone")
        Assert.True(objOut.blnERROR)
        Assert.Equal("1", objOut.intErrorNum)
    End Sub

    <Fact>
    Public Sub DiscNumber_FirstDigitsAfterMarker()
        ' The disc number lands in the shared strCurDir_DiscNO, so it is checked after each call;
        ' "Disc 1 of 2" gives 1 and "CD1 (2004)" gives 1, not the year.
        Assert.True(ProcessAlbumName_DirDiscNumber("Disc 1 of 2"))
        Assert.Equal("1", strucGnOptObj.strCurDir_DiscNO)
        Assert.True(ProcessAlbumName_DirDiscNumber("CD1 (2004)"))
        Assert.Equal("1", strucGnOptObj.strCurDir_DiscNO)
        Assert.True(ProcessAlbumName_DirDiscNumber("Album (CD2)"))
        Assert.Equal("2", strucGnOptObj.strCurDir_DiscNO)
    End Sub

    <Fact>
    Public Sub MultipleDiscs_ReadsEveryTrack()
        ' The leading digit is the disc: 101–103 and 201 give two discs, and since 201 is listed
        ' last, every track must be read.
        Dim objOut As IsDirMultipleDiscIn1Dir = ProcessAlbumName_IsDirMultipleDiscIn1Dir({"101", "102", "103", "201"})
        Assert.True(objOut.blnMultipleDiscIn1Dir)
        Assert.Equal(2, objOut.intDiscN)
        Assert.False(ProcessAlbumName_IsDirMultipleDiscIn1Dir({"101", "102"}).blnMultipleDiscIn1Dir)
    End Sub

    <Fact>
    Public Sub SplitDiscs_FirstListedTrackNamesItsDisc()
        Dim strPath As String = MakeAlbum("Album", "a.mp3", "b.mp3")
        Dim arrFiles(1) As strFileProp
        ' The array lists disc 2 first, so the folder each file lands in must come from its own
        ' track, not from its position.
        arrFiles(0).strTrack = "201" : arrFiles(0).strInputputFileName = "a.mp3"
        arrFiles(1).strTrack = "101" : arrFiles(1).strInputputFileName = "b.mp3"
        For intCount As Integer = 0 To 1
            arrFiles(intCount).blnTrackFound = True
            arrFiles(intCount).strDirectoryPath = WinPath(Path.Combine(strPath, arrFiles(intCount).strInputputFileName))
        Next
        ' ProcessSplitFilesInDirs works from this shared array, so it must be set before the call.
        strFPA.objFilePropObjArray = arrFiles
        Assert.True(ProcessSplitFilesInDirs(WinPath(strPath)))
        Assert.True(File.Exists(Path.Combine(strPath, "CD2", "a.mp3")))
        Assert.True(File.Exists(Path.Combine(strPath, "CD1", "b.mp3")))
    End Sub

    <Fact>
    Public Sub ReplaceRules_ExactMatchHonoursStartAndEndFlags()
        ' Not applied at the start, so "zz top" is only capitalized; at the end "zz" becomes "yy";
        ' "zzz" is no exact match and stays.
        AddRule("zz", "yy", False, False, True, ApplyOn.BOTH, TypeReplace.GENERAL, True)
        Assert.Equal("Zz top", ProcessTitle("zz top", False).strOutput)
        Assert.Equal("Top yy", ProcessTitle("top zz", False).strOutput)
        Assert.Equal("Top zzz", ProcessTitle("top zzz", False).strOutput)
    End Sub

    <Fact>
    Public Sub ReplaceRules_NotExactReplacesInsideWords_CaseSensitiveMatchesCase()
        ' A non-exact rule replaces inside words: "azzb" becomes "Ayyb"; the case-sensitive "QQ"
        ' leaves "qq" alone.
        AddRule("zz", "yy", False, True, True, ApplyOn.BOTH, TypeReplace.GENERAL, False)
        AddRule("QQ", "xx", True, True, True, ApplyOn.BOTH, TypeReplace.GENERAL, True)
        Assert.Equal("Ayyb qq", ProcessTitle("azzb qq", False).strOutput)
    End Sub

    <Fact>
    Public Sub ReplaceRules_ArtistOnlyAndTitleOnly()
        AddRule("aa", "bb", False, True, True, ApplyOn.ARTIST_ONLY, TypeReplace.GENERAL, True)
        AddRule("cc", "dd", False, True, True, ApplyOn.TITLE_ONLY, TypeReplace.GENERAL, True)
        ' The artist rule gives "Bb Cc"; in the title only the title rule applies, giving "Aa dd".
        Assert.Equal("Bb Cc", ProcessArtist("aa cc").strOutput)
        Assert.Equal("Aa dd", ProcessTitle("aa cc", False).strOutput)
    End Sub

    <Fact>
    Public Sub ReplaceRules_CaseRelatedRunAfterCapitals()
        ' CASE_RELATED rules match after capitalizing, so "dj shadow" first becomes "Dj Shadow",
        ' and only then the case-sensitive "Dj" matches.
        AddRule("Dj", "DJ", True, True, True, ApplyOn.BOTH, TypeReplace.CASE_RELATED, True)
        Assert.Equal("DJ Shadow", ProcessArtist("dj shadow").strOutput)
    End Sub

End Class
