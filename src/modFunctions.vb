Option Explicit On

Module modFunctions

    ''' <summary>
    ''' Assigning Nothing to a structure variable gives its default value, with every string and
    ''' array field Nothing and every Boolean False, so array fields such as objFiles have to be
    ''' dimensioned before use.
    ''' </summary>
    Public strucRenameObj As strucRename = Nothing
    ''' <summary>
    ''' User replace pairs: strReplaceStrings(k) is replaced by strReplaceStringsWith(k).
    ''' ProcessArtist, ProcessTitle and ProcessDir read it, each looping k from 0 to
    ''' GetUpperBound(0) - 1, and skip it entirely while strReplaceStrings is Nothing.
    ''' </summary>
    Public strucReplaceObj As strucReplace = Nothing
    ''' <summary>
    ''' Album and folder state shared with the album functions: ProcessAlbumName reads strAlbumPath
    ''' and writes strAlbumYear, strAlbumTitle, strAlbumArtist and blnAutoAlbErr, and
    ''' ProcessAlbumName_DirDiscNumber writes strCurDir_DiscNO.
    ''' </summary>
    Public strucGnOptObj As stucGeneralOptions = Nothing
    Public strucManuEditObj As stucManualEdit = Nothing
    ''' <summary>
    ''' File list that ProcessSplitFilesInDirs reads; its entries need strTrack, blnTrackFound,
    ''' strDirectoryPath and strInputputFileName filled, as in the result ProcessDir returns.
    ''' </summary>
    Public strFPA As strFilePropArray = Nothing
    ''' <summary>
    ''' Lists the parsing functions read on every call. ProcessSupportedExtension walks
    ''' arrSupportedExtensions without a Nothing check, so it must be set before any file is listed;
    ''' the two Process*Replacements functions walk lstReplaceObj, and with that list Nothing they
    ''' show an error and hand back their input.
    ''' </summary>
    Public strucListsRef As strucLists = Nothing

    ''' <summary>
    ''' arrSupportedExtensions is matched exactly against an extension that callers have lowercased
    ''' and cut off after the last dot, so entries must be lowercase and without the dot to match.
    ''' lstReplaceObj rules run in list order, each on the result of the one before.
    ''' </summary>
    Public Structure strucLists
        Dim arrSupportedExtensions As String()
        Dim strListsXmlFullPath As String
        Dim lstReplaceObj As List(Of clsRevEntroReplaceFormatType)
        Dim blnReplaceListHasChanged As Boolean
    End Structure


    ''' <summary>
    ''' Album-level rename data: the old and new album folder paths, the disc folder name, year,
    ''' disc number and genre, plus one strucRenameArray entry per file in objFiles.
    ''' </summary>
    Public Structure strucRename
        Dim objFiles() As strucRenameArray

        Dim str_Album_OldFullPath As String
        Dim str_Album_NewName As String
        Dim str_Album_NewFullPath As String


        Dim str_Album_CurrentDiscFolderName As String

        Dim str_Year As String
        Dim str_DiscNum As String
        Dim strGenre As String

    End Structure
    ''' <summary>
    ''' Per-file rename record with old and new names, the parsed parts, lock and read-only flags,
    ''' and two separate error flag and message pairs, one prefixed ID3 and one not, so each step
    ''' can record its own failure.
    ''' </summary>
    Public Structure strucRenameArray


        Dim str_File_OldFullPath As String
        Dim str_File_OldPath As String
        Dim str_File_NewName As String
        Dim str_File_OldName As String

        Dim strTrackNum As String
        Dim strArtist As String
        Dim strTitle As String
        Dim strExtension As String

        Dim strucRenFRet_ID3_blnERROR As Boolean
        Dim strucRenFRet_ID3_strErr_msg As String

        Dim blnFileIsLocked As Boolean
        Dim blnFileIsReadyOnly As Boolean

        Dim strucRenFRet_blnERROR As Boolean
        Dim strucRenFRet_strErr_msg As String


        Dim blnPROCESSED As Boolean

    End Structure
    Public Structure strucRenameFileReturn
        Dim blnERROR As Boolean
        Dim strErr_msg As String

    End Structure
    ''' <summary>
    ''' Options and per-album working values in one record; in this module only the album fields
    ''' strAlbumPath, strAlbumArtist, strAlbumTitle, strAlbumYear and blnAutoAlbErr, plus
    ''' strCurDir_DiscNO, are read or written, all through strucGnOptObj.
    ''' </summary>
    Public Structure stucGeneralOptions
        Dim strStartPath As String
        Dim blnCleanTags As Boolean
        Dim blnRemGenre As Boolean
        Dim strRemGenre As String
        Dim blnRemReadOnly As Boolean
        Dim blnSaveLastOptions As Boolean
        Dim blnProcessCover As Boolean
        Dim blnCheckFolderLock As Boolean
        Dim blnDoNotUpdateList As Boolean

        Dim blnUSER_INPUT_ALBUMINFO As Boolean
        Dim str_alb_OriginalAlbumTitlePlusArtist As String
        Dim str_alb_NewAlbumTitlePlusArtist As String
        Dim str_alb_NewAlbumTitle As String
        Dim str_alb_NewAlbumArtist As String
        Dim str_alb_NewAlbumYear As String

        Dim strDirRenOldName As String
        Dim strDirRenOldTag As String
        Dim strDirRenOldPathParent As String


        Dim strDirToDelete As String


        Dim bln_pic_CurrentPicIsFromParentFolder As Boolean
        Dim str_pic_CurrentPicFullPath As String

        Dim str_OCR_CurrentPath As String
        Dim str_OCR_String As String


        ''' <summary>
        ''' Full folder path whose last segment ProcessAlbumName parses; a trailing backslash is
        ''' allowed, and the segment before it is then used.
        ''' </summary>
        Dim strAlbumPath As String
        Dim strAlbumPathParentWhenIsDisc As String

        Dim strAlbumArtist As String
        Dim strAlbumTitle As String
        Dim strAlbumYear As String

        ''' <summary>
        ''' Set False when ProcessAlbumName finishes and True when it throws.
        ''' </summary>
        Dim blnAutoAlbErr As Boolean

        'CUR DIR OPTIONS

        Dim blnSubDirPres As Boolean


        Dim blnMultipleDiscsin1Dir As Boolean

        Dim blnCurDir_IsDisc As Boolean

        Dim blnCurDir_HasDiscs As Boolean
        Dim intCurDir_HasDiscsN As Integer
        ''' <summary>
        ''' Digits found after the cd or disc marker, or "" when none follow;
        ''' ProcessAlbumName_DirDiscNumber clears it at the start of every call.
        ''' </summary>
        Dim strCurDir_DiscNO As String

        Dim strCurrentDirName As String


    End Structure
    ''' <summary>
    ''' Manual edit state: objEntry holds one new track, artist and title set per file, the Current
    ''' fields hold the values being edited, and CALLER holds one of the two StndrdRplcmntsCaller
    ''' values.
    ''' </summary>
    Public Structure stucManualEdit
        Dim objEntry() As stucManualEditEntry
        Dim strCurrentFileName As String
        Dim strFilePathOnly As String
        Dim strCurrentTrack As String
        Dim strCurrentArtist As String
        Dim strCurrentTitle As String
        Dim blnApplyToAllArtists As Boolean
        Dim blnAddNewReplace As Boolean
        Dim strAddNewReplaceStr As String
        Dim blnAddNewReplaceOnArtist As Boolean
        Dim strAddNewReplaceOnGeneralOldValue As String
        Dim strAddNewReplaceOnGeneralNewValue As String
        Dim CALLER As modFunctions.StndrdRplcmntsCaller
    End Structure
    Public Structure stucManualEditEntry
        Dim strFilePathOnly As String
        Dim strFileName As String
        Dim strNewTrackNumber As String
        Dim strNewArtist As String
        Dim strNewTitle As String
    End Structure
    ''' <summary>
    ''' Parsing switches for ProcessDir. It is passed ByVal, so ProcessDir clearing blnDisposeCache
    ''' changes only its own copy and the caller's flag stays as it was.
    ''' </summary>
    Public Structure stucOptions

        ''' <summary>
        ''' Swaps the roles of the name parts: the part read as artist in normal mode is parsed as
        ''' the title, and the other way round.
        ''' </summary>
        Dim blnReverseArtistTitle As Boolean
        ''' <summary>
        ''' Passed to ProcessTrack as blnExtendedSearch: off, a part counts as a track only when it
        ''' is all digits; on, digit runs are found inside mixed text and the text around them is
        ''' kept as remains.
        ''' </summary>
        Dim blnTrackAutoDetect As Boolean
        Dim blnDisposeCache As Boolean
        Dim blnProcessRepairXdash As Boolean

        ''' <summary>
        ''' When either split option is set it decides the delimiter for every file; with both
        ''' clear, ProcessDir lets the files vote on whether " - " is used.
        ''' </summary>
        Dim blnSplitDashSpaces As Boolean
        Dim blnSplitDashNoSpaces As Boolean

        Dim blnMoveFeatToArtist As Boolean
        ''' <summary>
        ''' Makes ProcessTitle capitalise the first parenthesised part of a title as an artist name
        ''' and then lower a fixed list of words such as remix or edit again.
        ''' </summary>
        Dim blnParenthesesContentIsArtist As Boolean
        ''' <summary>
        ''' Takes track, artist and title from each file's tag instead of from its name.
        ''' </summary>
        Dim blnReadID3instead As Boolean
        Dim blnReadFromClipboard As Boolean
        ''' <summary>
        ''' arrClipboardCollection(i) replaces the base name of file i in ProcessDir, so it needs an
        ''' entry for every listed file.
        ''' </summary>
        Dim arrClipboardCollection() As String
    End Structure


    ''' <summary>
    ''' Which field a caller is cleaning: a rule marked BOTH runs on every call, an ARTIST_ONLY or
    ''' TITLE_ONLY rule only when the call names the same field. A call made with BOTH runs only the
    ''' rules marked BOTH.
    ''' </summary>
    Public Enum StndrdRplcmntsApplyOn
        BOTH
        ARTIST_ONLY
        TITLE_ONLY
    End Enum
    Public Enum StndrdRplcmntsCaller
        EDIT
        REPLACE
    End Enum
    ''' <summary>
    ''' Result of ProcessDir, and the cache it can be given back: strParentalFolder records the
    ''' folder the entries came from, so a cache for another folder is dropped, and
    ''' blnFilePropObjArrayIsCache says whether the entries were reused.
    ''' </summary>
    Public Structure strFilePropArray


        Dim strDirectoryPath() As String

        Dim objFilePropObjArray() As strFileProp
        Dim blnFilePropObjArrayIsCache As Boolean
        Dim strParentalFolder As String

        Dim blnError As Boolean
        Dim strErrorMessage As String

    End Structure
    ''' <summary>
    ''' One audio file as ProcessDir sees it. Track, artist and title each have a found flag and
    ''' value from parsing plus an edited flag and value; when an edited flag is set, ProcessDir
    ''' uses the edited value in place of the parsed one.
    ''' </summary>
    Public Structure strFileProp
        ''' <summary>
        ''' Holds the file's full path including its name, as taken from the directory listing, not
        ''' only the folder.
        ''' </summary>
        Dim strDirectoryPath As String
        ''' <summary>
        ''' Name as listed, never changed by ProcessDir; ProcessSplitFilesInDirs moves files under
        ''' this name.
        ''' </summary>
        Dim strInputputFileName As String
        ''' <summary>
        ''' Name after ProcessDir's cleanup steps; a cached entry is cleaned again from this value,
        ''' not from the input name.
        ''' </summary>
        Dim strWorkingFileName As String
        ''' <summary>
        ''' Copied from strWorkingFileName once the file's parts are parsed.
        ''' </summary>
        Dim strOutputFileName As String
        Dim blnTrackFound As Boolean
        Dim strTrack As String
        Dim blnTrackEdited As Boolean
        Dim strTrackEdited As String
        Dim blnArtistFound As Boolean
        Dim strArtist As String
        Dim blnArtistEdited As Boolean
        Dim strArtistEdited As String
        Dim blnTitleFound As Boolean
        Dim strTitle As String
        Dim blnTitleEdited As Boolean
        Dim strTitleEdited As String

        Dim blnExtension As Boolean
        Dim strExtension As String
        Dim strExtensionEdited As String

        ''' <summary>
        ''' Set from the tag as the bit rate followed by " kbps" whenever ProcessDir reads the tag.
        ''' </summary>
        Dim strBitRate As String


        Dim blnError As Boolean
        Dim strErrorMessage As String

        Dim blnReverseArtistTitle As Boolean
        ''' <summary>
        ''' True splits the name on " - ", False on a bare "-".
        ''' </summary>
        Dim blnUseSpaceDelimeter As Boolean
    End Structure
    ''' <summary>
    ''' Result of ProcessArtist and ProcessTitle: blnERROR starts True and is cleared only when
    ''' processing completes. intErrorNum is declared String but set to 1 and compared with 1
    ''' through VB's conversions; 1 means the text became empty after the general replacement rules,
    ''' which ProcessDir answers by removing that part and splitting the name again.
    ''' </summary>
    Public Structure strucOutputARTTIL
        Dim blnERROR As Boolean
        Dim intErrorNum As String
        Dim strErrorMessage As String
        Dim strOutput As String
    End Structure
    ''' <summary>
    ''' Result of ProcessTrack: strOutput is the track digits and strOutputRemains the input with
    ''' those digits and their separators removed; only the extended search fills the remains.
    ''' </summary>
    Public Structure strucOutputTRACK
        Dim blnERROR As Boolean
        Dim strErrorMessage As String
        Dim strOutput As String
        Dim strOutputRemains As String
    End Structure
    ''' <summary>
    ''' Result of ProcessAlbumName_FindYear, which puts the year digits in strTrackNumber.
    ''' </summary>
    Public Structure strucOutputTRACKNUM
        Dim blnERROR As Boolean
        Dim strErrorMessage As String
        Dim strNewFileName As String
        Dim strTrackNumber As String
    End Structure
    ''' <summary>
    ''' One entry per disc digit, built by ProcessSplitFilesInDirs.
    ''' </summary>
    Public Structure strucSplitDir

        Dim arr_strSubDirs() As strucSplitDirFiles
    End Structure
    ''' <summary>
    ''' The two file arrays are parallel, index k of each describing the same file;
    ''' strNewDestinationPath is the input folder plus "\CD" and the disc digit.
    ''' </summary>
    Public Structure strucSplitDirFiles
        Dim arr_strFiles_Old_FullPath() As String
        Dim arr_strFiles_Old_FilenameOnly() As String
        Dim strDiscNum As String
        Dim strNewDestinationPath As String
    End Structure
    ''' <summary>
    ''' Replace state; strReplaceStrings and strReplaceStringsWith are parallel arrays, read through
    ''' strucReplaceObj.
    ''' </summary>
    Public Structure strucReplace

        Dim strDirectoryPath As String
        Dim strReplaceStrings() As String
        Dim strReplaceStringsWith() As String
        Dim blnSpaceDashSpace As Boolean
        Dim blnSpaceDashSpaceAuto As Boolean
        Dim intPrevRndN As Integer
        Dim blnError As Boolean
        Dim strErrorMessage As String
    End Structure

    ''' <summary>
    ''' Keeps only the characters 0 to 9, in order, by looking each character up in arrNumbers: "cd
    ''' 2 of 3" gives "23", and a string with no digits gives "".
    ''' </summary>
    Public Function ProcessRetNumOnly(ByVal strInputString As String) As String
        Dim arrNumbers() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        Dim intFind As Integer


        Dim strOutput As String = ""

        For i = 0 To strInputString.Length - 1
            intFind = Array.IndexOf(arrNumbers, (strInputString.Substring(i, 1)))

            If intFind > -1 Then
                strOutput = strOutput & (strInputString.Substring(i, 1))
            End If
        Next

        ProcessRetNumOnly = strOutput
    End Function
    ''' <summary>
    ''' Percent-encodes every character outside ASCII letters, digits and the kept punctuation,
    ''' replacing it with "%" and its code in hex: "a b" gives "a%20b", and "%" itself becomes
    ''' "%25".
    ''' </summary>
    Public Function URLPathEncode(Text As String) As String
        'html character convert
        Dim myChar, counter As Integer 'current character
        'current byte value
        Dim myString As String 'modified string

        myString = Text
        ' The loop runs from the last character down, so the text inserted for one character never
        ' moves the characters still to be checked.
        For counter = Len(myString) To 1 Step -1
            myChar = Asc(Mid(myString, counter, 1))
            Select Case myChar

                Case 48 To 57 '0-9 leave alone
                Case 65 To 90 'A-Z leave alone
                Case 97 To 122 'a-z leave alone
                Case 33, 35, 36, 42, 43, 45, 46, 47, 58, 63, 64, 95, 126 '!#$*+-./:?@_~ leave alone
                Case Else
                    myString = Left(myString, counter - 1) & "%" & Hex(myChar) & Mid(myString, counter + 1)

            End Select
        Next
        URLPathEncode = myString
    End Function
    ''' <summary>
    ''' Picks the largest binary unit the size reaches, divides, rounds to two places and prints two
    ''' decimals: 1536 gives "1.50 KB", 500 gives "500.00 Bytes".
    ''' </summary>
    Public Function FormatFileSize(ByVal lngSize As Long) As String
        Try
            Dim lngModSize As Double
            Dim strUnits As String

            ' The bounds are 1024, 1024 squared, cubed and to the fourth power; Select Case takes
            ' the first one the size is below.
            Select Case lngSize
                Case Is < 1024
                    lngModSize = lngSize
                    strUnits = " Bytes"
                Case Is < 1048576
                    lngModSize = Math.Round(lngSize / 1024, 2)
                    strUnits = " KB"
                Case Is < 1073741824
                    lngModSize = Math.Round(lngSize / 1048576, 2)
                    strUnits = " MB"
                Case Is < 1099511627776
                    lngModSize = Math.Round(lngSize / 1073741824, 2)
                    strUnits = " GB"
                Case Else
                    lngModSize = Math.Round(lngSize / 1099511627776, 2)
                    strUnits = " TB"
            End Select

            ' The "0.00" format uses the current culture's decimal separator.
            FormatFileSize = lngModSize.ToString("0.00") & strUnits
        Catch ex As Exception
            ' The caption names the failing method through reflection, here
            ' "modFunctions.FormatFileSize"; the catch blocks throughout this module show errors
            ' the same way.
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure the raw byte count is returned without a unit.
            FormatFileSize = lngSize.ToString()
        End Try
    End Function
    ''' <summary>
    ''' Gives a path that the system handed back in the program's own form, joined with "\": under
    ''' Mono, "\Music/Album" and "/Music/Album" both give "\Music\Album".
    ''' </summary>
    Public Function DoRetWinPath(ByVal strPath As String) As String
        Return strPath.Replace("\/", "/").Replace("/", "\")
    End Function
    ''' <summary>
    ''' Opens a file in the program's path form, or a web address, with the system's opener. Mono
    ''' hands neither on to one, so there xdg-open gets it in this system's path form.
    ''' </summary>
    Public Sub DoStartWithOpener(ByVal strTarget As String)
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            ' The quotes keep a target that contains spaces as one argument, and backslashes
            ' become the platform's separator, "/" on Linux.
            System.Diagnostics.Process.Start("xdg-open", """" & strTarget.Replace("\", IO.Path.DirectorySeparatorChar) & """")
        Else
            System.Diagnostics.Process.Start(strTarget)
        End If
    End Sub
    ''' <summary>
    ''' Reads a picture file into a copy that no longer needs the file, because an image read from
    ''' a stream needs that stream open. The file is closed afterwards, also when reading fails.
    ''' </summary>
    Public Function GetImageCopy(ByVal strPath As String) As Image
        ' The stream is opened before the Try, so a missing or unreadable file throws straight to
        ' the caller with nothing left open.
        Dim fsPicLoad As New IO.FileStream(strPath, IO.FileMode.Open, IO.FileAccess.Read)
        Try
            Using imgFile As Image = Image.FromStream(fsPicLoad)
                Return New Bitmap(imgFile)
            End Using
        Finally
            fsPicLoad.Close()
        End Try
    End Function
    ''' <summary>
    ''' Drops the last backslash-separated segment and rejoins the rest: "C:\Music\a.mp3" gives
    ''' "C:\Music", a path ending in "\" loses only that empty segment, and a string with no
    ''' backslash gives "".
    ''' </summary>
    Public Function DoRemoveFilenameRetPath(ByVal strFullPathPlusFileName As String) As String
        Try
            Dim arrStr() As String = (strFullPathPlusFileName).Split("\")

            Dim strOUT As String = ""
            For i = 0 To arrStr.GetUpperBound(0) - 1
                If i = 0 Then
                    strOUT = arrStr(i)
                Else
                    strOUT = strOUT & "\" & arrStr(i)
                End If
            Next

            DoRemoveFilenameRetPath = strOUT

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DoRemoveFilenameRetPath = strFullPathPlusFileName
        End Try
    End Function
    ''' <summary>
    ''' Returns the text after the last backslash: "C:\Music\a.mp3" gives "a.mp3", a string with no
    ''' backslash comes back whole, and one ending in "\" gives "".
    ''' </summary>
    Public Function DoRemovePathRetFileName(ByVal strFullPathPlusFileName As String) As String
        Try
            Dim arrStr() As String = (strFullPathPlusFileName).Split("\")
            DoRemovePathRetFileName = arrStr(arrStr.GetUpperBound(0))
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            DoRemovePathRetFileName = strFullPathPlusFileName
        End Try
    End Function

    ''' <summary>
    ''' A missing file and any failure while reading its size both give "0", which differs from the
    ''' "0.00 Bytes" that an existing empty file gives.
    ''' </summary>
    Public Function GetFileSizeFormatted(ByVal strfileFullPathName As String) As String

        ' Make sure file exists first:
        Try
            If System.IO.File.Exists(strfileFullPathName) Then
                ' Create an instance of the System.IO.FileInfo class,
                ' specify file path:
                Dim fInfo As New System.IO.FileInfo(strfileFullPathName)

                ' return file size, convert to Formatted string:
                Return FormatFileSize(fInfo.Length)
            Else

                ' File does not exist, user error..
                Return "0"
            End If
        Catch

            ' Permission denied, set variable:
            Return "0"
        End Try
    End Function
    ''' <summary>
    ''' On Error Resume Next makes a failed conversion skip the Return, so the function ends with
    ''' its default 0: "12" gives 12, while "abc" and "12.5" give 0; Nothing gives 0 through Convert
    ''' itself.
    ''' </summary>
    Public Function ProcessConvertToInt32(ByVal strInputString As String) As Integer
        On Error Resume Next
        Return Convert.ToInt32(strInputString)
    End Function
    ''' <summary>
    ''' Tries to open the file for reading and writing with no sharing; any exception counts as
    ''' locked, so a missing file, a read-only file or a permission failure also gives True.
    ''' </summary>
    Public Function FileIsLocked(ByVal strfileFullPathName As String) As Boolean

        ' We’re going to leverage the Try/Catch mechanism to help check for 
        ' file locks.

        Try

            'Create a new FileStream object and pass to it the file path, 
            'file mode, and most importantly the lock the OS will place on the 
            'file for all file access functions
            Dim fStream As New System.IO.FileStream(strfileFullPathName, System.IO.FileMode.Open, System.IO.FileAccess.ReadWrite, System.IO.FileShare.None)

            'Immediately close the stream (for our purposes anyway)
            'so other functions could use it!
            fStream.Close()

            FileIsLocked = False
        Catch
            'Lock generated an error
            FileIsLocked = True
        End Try

    End Function
    ''' <summary>
    ''' Same test with read access only, so a read-only file reports False when no other handle
    ''' holds it; any exception, including a missing file, gives True.
    ''' </summary>
    Public Function FileIsOpen(ByVal strfileFullPathName As String) As Boolean

        'This will represent the pointer to our FileStream object
        Dim fStream As System.IO.FileStream = Nothing

        Try

            'Open the file, passing in the file name,
            'access mode, read only, and no share
            'access so it will definitely throw an 
            'error if the file is already open
            fStream = System.IO.File.Open(strfileFullPathName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.None)

            'Close the stream, because we're done with it
            fStream.Close()

            Return False

        Catch ex As Exception

            Return True

        End Try


    End Function
    Public Function GetFileCount(ByVal strPath As String) As Integer
        Try
            ' The test reads as (strPath Is Nothing) = False, so a Nothing path counts 0; only
            ' files directly in the folder are counted, not subfolders.
            If strPath Is Nothing = False Then
                GetFileCount = (System.IO.Directory.GetFiles(strPath).Length)
            Else
                GetFileCount = 0
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)

            GetFileCount = 0
        End Try
    End Function
    ''' <summary>
    ''' Counts files whose text after the last "." is, lowercased, in the supported list. A failure
    ''' partway, such as a missing folder, shows a message and returns the count reached so far.
    ''' </summary>
    Public Function GetFileCountSoundFilesOnly(ByVal strPath As String) As Integer
        Dim strFilename As String
        Dim lngCount As Long = 0
        Dim arrTempName() As String
        Dim strExtension As String
        Try
            If strPath Is Nothing = False Then
                Dim strArrayOfFileNames() As String = System.IO.Directory.GetFiles(strPath)

                For Each strFilename In strArrayOfFileNames
                    arrTempName = strFilename.Split(".")
                    strExtension = arrTempName(arrTempName.GetUpperBound(0))
                    strExtension = strExtension.ToLower
                    ' ProcessSupportedExtension reads strucListsRef, so that list must be set
                    ' before counting.
                    If (ProcessSupportedExtension(strExtension)) Then
                        lngCount += 1
                    End If
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return (lngCount)
    End Function
    Public Function GetReadOnlyAttributeDirectory(ByVal strDirPath As String) As Boolean
        Dim dirInfo As New System.IO.DirectoryInfo(strDirPath)
        Return ((dirInfo.Attributes And IO.FileAttributes.ReadOnly) > 0)
    End Function
    ''' <summary>
    ''' Clears only the ReadOnly bit and keeps every other attribute; a missing folder, or one
    ''' without the bit, is left alone.
    ''' </summary>
    Public Sub RemoveReadOnlyAttributeDirectory(ByVal strDirPath As String)
        Dim dirInfo As System.IO.DirectoryInfo = Nothing

        If System.IO.Directory.Exists(strDirPath) Then
            If GetReadOnlyAttributeDirectory(strDirPath) Then
                dirInfo = New System.IO.DirectoryInfo(strDirPath)

                ' This removes the check from the bit:
                dirInfo.Attributes = dirInfo.Attributes And Not IO.FileAttributes.ReadOnly

            End If
        End If
    End Sub
    ''' <summary>
    ''' File.GetAttributes throws for a missing file, and nothing here catches it.
    ''' </summary>
    Public Function GetReadOnlyAttribute(ByVal strFileName As String) As Boolean
        Dim attribs As IO.FileAttributes
        attribs = IO.File.GetAttributes(strFileName)
        Return (attribs And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly
    End Function
    ''' <summary>
    ''' Returns True both when the bit was cleared and when it was never set; False comes only after
    ''' an exception has been shown.
    ''' </summary>
    Public Function ProcessRemoveReadOnlyAttribute(ByVal strFileName As String) As Boolean
        Try
            Dim attribs As IO.FileAttributes
            attribs = IO.File.GetAttributes(strFileName)

            ' The attributes are written only when the bit is set, so a writable file is not
            ' touched.
            If (attribs And IO.FileAttributes.ReadOnly) = IO.FileAttributes.ReadOnly Then
                attribs = RemoveAttribute(attribs, System.IO.FileAttributes.ReadOnly)
                System.IO.File.SetAttributes(strFileName, attribs)
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' And Not clears exactly the bits set in attributesToRemove and keeps the rest.
    ''' </summary>
    Private Function RemoveAttribute(ByVal attributes As System.IO.FileAttributes, ByVal attributesToRemove As System.IO.FileAttributes) As System.IO.FileAttributes
        Return attributes And Not attributesToRemove
    End Function
    ''' <summary>
    ''' Adds a space after each comma not already followed by one, and leaves a trailing comma as it
    ''' is: "a,b" gives "a, b". Callers check that a comma exists, since the loop stops at the
    ''' first comma's index. It runs from the end, so each space inserted leaves the positions
    ''' still to be checked where they were.
    ''' </summary>
    Public Function ProcessComma(ByVal strInput As String) As String
        Dim strFINAL As String = strInput
        Try
            For i = strFINAL.Length - 1 To strFINAL.IndexOf(",") Step -1
                ' AndAlso tests the last-index case first, because Substring(i + 1, 1) would read
                ' past the end for a comma in the final position.
                If i <> strFINAL.Length - 1 AndAlso (strFINAL.Substring(i, 1) = "," And Not strFINAL.Substring(i + 1, 1) = " ") Then
                    strFINAL = strFINAL.Insert(i + 1, " ")
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ProcessComma = strFINAL
    End Function
    ''' <summary>
    ''' Used on titles that start with "(": after each ")" it makes sure a space follows and
    ''' uppercases the character after that space, so "(live)version" gives "(live) Version". When
    ''' the string has no ")" at all, every "(" is deleted instead: "(live" gives "live".
    ''' </summary>
    Public Function ProcessParenthesesCase(ByVal strInput As String) As String
        Dim strFINAL As String = strInput

        Try
            If strFINAL.IndexOf(")") > -1 Then

                For i = strFINAL.IndexOf(")") To strFINAL.Length - 1
                    If i <> strFINAL.Length - 1 AndAlso strFINAL.Substring(i, 1) = ")" AndAlso i < strFINAL.Length Then
                        If Not strFINAL.Substring(i + 1, 1) = " " Then
                            strFINAL = strFINAL.Insert(i + 1, " ")
                        End If
                        ' The length check keeps index i + 2 inside the string before it is
                        ' uppercased.
                        If i < strFINAL.Length - 2 Then
                            strFINAL = strFINAL.Substring(0, i + 2) & strFINAL.Substring(i + 2, 1).ToUpper & strFINAL.Substring(i + 3, strFINAL.Length - i - 3)
                        End If
                    End If
                Next
            Else
                strFINAL = strFINAL.Replace("(", "")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ProcessParenthesesCase = strFINAL
    End Function
    ''' <summary>
    ''' Puts a space before each "(" and after each ")" that lacks one, without changing case:
    ''' "song(live)mix" gives "song (live) mix". A "(" at the very start and a ")" at the very end
    ''' get nothing.
    ''' </summary>
    Public Function ProcessParenthesesNonCase(ByVal strInput As String) As String
        Dim strFINAL As String = strInput

        Try
            If strFINAL.IndexOf("(") > -1 Then
                For i = strFINAL.IndexOf("(") To strFINAL.Length - 1
                    ' After an insert the "(" sits one place further right, so the next index
                    ' meets it again, now with a space before it, and leaves it.
                    If i > 0 AndAlso (strFINAL.Substring(i, 1) = "(" And Not strFINAL.Substring(i - 1, 1) = " ") Then
                        strFINAL = strFINAL.Insert(i, " ")
                    End If
                Next
            End If

            If strFINAL.IndexOf(")") > -1 Then
                For i = strFINAL.IndexOf(")") To strFINAL.Length - 1
                    If i < strFINAL.Length - 1 AndAlso (strFINAL.Substring(i, 1) = ")" And Not strFINAL.Substring(i + 1, 1) = " ") Then
                        strFINAL = strFINAL.Insert(i + 1, " ")
                    End If
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ProcessParenthesesNonCase = strFINAL
    End Function
    ''' <summary>
    ''' Rewrites the lowercase word "im" as "i'm" when it stands alone: "im here" gives "i'm here"
    ''' and "so im here" gives "so i'm here". Each pass examines the first "im" in the string, and
    ''' "him" does not qualify because the character before its "im" is not a space.
    ''' </summary>
    Public Function ProcessIm(ByVal strInput As String) As String
        Dim strFINAL As String = strInput
        Dim indexOf As Integer

RecOnceMore:
        Try
            indexOf = strFINAL.IndexOf("im")
            If indexOf = 0 Then
                If Not strFINAL.Substring(indexOf + 2, 1) = " " Then Exit Try
                ' Substring(3) drops "im" and the space after it, which "i'm " puts back.
                strFINAL = "i'm " & strFINAL.Substring(3, strFINAL.Length - 3)
                ' Each jump back follows a replacement that turns one "im" into "i'm", which no
                ' longer contains "im", so the passes come to an end.
                If strFINAL.IndexOf("im") > -1 Then GoTo RecOnceMore
            ElseIf indexOf > 0 Then
                If strFINAL.Substring(indexOf - 1, 1) = " " _
                    AndAlso indexOf + 1 < strFINAL.Length - 1 _
                    AndAlso strFINAL.Substring(indexOf + 2, 1) = " " Then

                    strFINAL = strFINAL.Substring(0, indexOf) & "i'm " & strFINAL.Substring(indexOf + 3, strFINAL.Length - indexOf - 3)
                    If strFINAL.IndexOf("im") > -1 Then GoTo RecOnceMore
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ProcessIm = strFINAL
    End Function
    ''' <summary>
    ''' Fixes case around the first "&amp;": when "&amp;" is the second-to-last character the last
    ''' one is uppercased ("R&amp;b" gives "R&amp;B"), when the character two places after it is a
    ''' space the one right after it is uppercased ("R&amp;b music" gives "R&amp;B music"), and when
    ''' "(" stands two places before it the letter just before it is uppercased.
    ''' ProcessStandardReplacementsCapitalize calls it only when "&amp;" is present.
    ''' </summary>
    Public Function ProcessCommercialAnd(ByVal strInput As String) As String
        Dim strFINAL As String = strInput
        Dim intpos As Integer

        Try

            intpos = strFINAL.IndexOf("&")

            ' Comparison binds tighter than Not, so this reads (Not intpos = 0) Or (intpos = last
            ' index): only a "&" at index 0 of a string longer than one character is skipped.
            If Not intpos = 0 Or intpos = strFINAL.Length - 1 Then
                ' REPLACE VALUES
                If intpos + 2 < strFINAL.Length - 1 Then
                    If strFINAL.Substring(intpos + 2, 1) = " " Then
                        strFINAL = strFINAL.Substring(0, intpos + 1) & strFINAL.Substring(intpos + 1, 1).ToUpper & strFINAL.Substring(intpos + 2, strFINAL.Length - intpos - 2)
                    End If
                ElseIf intpos + 1 = strFINAL.Length - 1 Then
                    strFINAL = strFINAL.Substring(0, intpos + 1) & strFINAL.Substring(intpos + 1, 1).ToUpper
                End If
                If intpos - 2 > 0 Then
                    If strFINAL.Substring(intpos - 2, 1) = "(" Then
                        strFINAL = strFINAL.Substring(0, intpos - 1) & strFINAL.Substring(intpos - 1, 1).ToUpper & strFINAL.Substring(intpos, strFINAL.Length - intpos)
                    End If
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ProcessCommercialAnd = strFINAL
    End Function
    ''' <summary>
    ''' Scans the original string while inserting into a copy, shifted by the spaces inserted so far.
    ''' A dash with a space on one side only gets one on the other: "a -b" and "a- b" give "a - b".
    ''' </summary>
    Public Function ProcessRepairXdash(ByVal strInputString As String) As String
        Try
            Dim ret_IN As String = strInputString
            Dim ret_TEMP As String = ret_IN
            Dim intShift As Integer = 0
            For i = 0 To ret_IN.Length - 1
                ' Dashes with spaces on both sides or on neither, and a dash at either end of the
                ' string, are left as they are.
                If ret_IN.Substring(i, 1) = "-" Then
                    'IF THE NEXT CHAR IS NOT A SPACE AND THE PREVIOUS CHAR IS A SPACE
                    If i + 1 <= ret_IN.Length - 1 AndAlso Not ret_IN.Substring(i + 1, 1) = " " Then
                        'IF THE PREVIOUS CHAR=SPACE
                        If i - 1 >= 0 Then
                            If ret_IN.Substring(i - 1, 1) = " " Then
                                ret_TEMP = ret_TEMP.Insert(i + 1 + intShift, " ")
                                intShift += 1
                            End If

                        End If
                    End If

                    If i - 1 >= 0 Then

                        If Not ret_IN.Substring(i - 1, 1) = " " Then

                            If i + 1 <= ret_IN.Length - 1 Then
                                If ret_IN.Substring(i + 1, 1) = " " Then
                                    ret_TEMP = ret_TEMP.Insert(i + intShift, " ")
                                    intShift += 1
                                End If

                            End If
                        End If
                    End If

                End If
            Next
            ret_IN = ret_TEMP
            Return ret_IN
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return strInputString
        End Try

    End Function
    ''' <summary>
    ''' Splits a string at a featuring marker into the part before it, element 0, and the marker
    ''' with everything after it, element 1, leading space included: "Song (feat. X)" gives "Song"
    ''' and " feat. X". The markers are tried in a fixed order and the first kind found wins, not
    ''' the earliest position. With no marker both elements stay Nothing, which is why callers check
    ''' ProcessStrContainsFeatInfo first.
    ''' </summary>
    Public Function ProcessFeatInTitle(ByVal strInputString As String) As String()

        Dim s_OUT(1) As String
        ' Square brackets are made round first, so the parenthesis markers also catch "[feat. X]".
        strInputString = strInputString.Replace("[", "(").Replace("]", ")")

        Dim if_index As Integer
        Dim dot_index As Integer

        Try
            '1open
            If_INDEX = strInputString.ToLower.IndexOf(" featuring ")
            If If_INDEX = -1 Then
                If_INDEX = strInputString.ToLower.IndexOf(" (featuring ")
                If If_INDEX = -1 Then
                    If_INDEX = strInputString.ToLower.IndexOf(" feat ")
                    If If_INDEX = -1 Then
                        If_INDEX = strInputString.ToLower.IndexOf(" (feat ")
                        If If_INDEX = -1 Then
                            If_INDEX = strInputString.ToLower.IndexOf(" feat. ")
                            If If_INDEX = -1 Then
                                If_INDEX = strInputString.ToLower.IndexOf(" (feat. ")
                                If If_INDEX = -1 Then
                                    If_INDEX = strInputString.ToLower.IndexOf(" ft. ")
                                    If If_INDEX = -1 Then
                                        If_INDEX = strInputString.ToLower.IndexOf(" (ft. ")
                                        If If_INDEX = -1 Then
                                            If_INDEX = strInputString.ToLower.IndexOf(" ft ")
                                            If If_INDEX = -1 Then
                                                If_INDEX = strInputString.ToLower.IndexOf(" (ft ")
                                                If If_INDEX = -1 Then
                                                    If_INDEX = strInputString.ToLower.IndexOf(" (ft.")
                                                    If If_INDEX = -1 Then
                                                        If_INDEX = strInputString.ToLower.IndexOf(" duet ")
                                                        If If_INDEX = -1 Then
                                                            If_INDEX = strInputString.ToLower.IndexOf(" (duet ")
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            '2close


            If If_INDEX <> -1 Then
                ' A dot after the marker with no space behind it gets one, so " (ft.x)" becomes "
                ' (ft. x)"; only the first dot from the marker on is checked.
                dot_index = strInputString.IndexOf(".", If_INDEX)
                If dot_index > -1 Then
                    If Not strInputString.Substring(dot_index + 1, 1) = " " Then
                        strInputString = strInputString.Insert(dot_index + 1, " ")
                    End If
                End If
            End If

            If If_INDEX <> -1 Then

                ' For a marker at index 0 or 1 the tail keeps its parentheses; from index 2 on, a
                ' marker that opens with "(" has every parenthesis in the tail removed, which
                ' leaves " feat. X" ready to be appended to an artist.
                If If_INDEX - 1 > 0 Then
                    '3open
                    If strInputString.Substring(If_INDEX + 1, 1) = "(" Then
                        s_OUT(0) = strInputString.Substring(0, If_INDEX)
                        s_OUT(1) = strInputString.Substring(If_INDEX, strInputString.Length - If_INDEX).Replace("(", "").Replace(")", "")
                    Else
                        s_OUT(0) = strInputString.Substring(0, If_INDEX)
                        s_OUT(1) = strInputString.Substring(If_INDEX, strInputString.Length - If_INDEX)
                    End If
                    '3close

                Else
                    s_OUT(0) = strInputString.Substring(0, If_INDEX)
                    s_OUT(1) = strInputString.Substring(If_INDEX, strInputString.Length - If_INDEX)
                End If
            End If

            Return s_OUT
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return s_OUT
        End Try
    End Function
    ''' <summary>
    ''' Applies the GENERAL rules from strucListsRef.lstReplaceObj in list order, each to the result
    ''' of the previous one. Rules marked exact go through ProcessExactReplace and only hit whole
    ''' phrases; the others use String.Replace, which is case-sensitive and hits the text anywhere,
    ''' even inside words. Blank input is returned as given, untrimmed, and on an exception the
    ''' original input comes back.
    ''' </summary>
    Public Function ProcessStandardReplacements(ByVal strInputString As String, ByVal ApplyOn As StndrdRplcmntsApplyOn) As String
        Dim arrFind() As String = {"[", "]", "  ", "   ", "    "}
        Dim arrReplace() As String = {"(", ")", " ", " ", " "}
        Dim strFINAL As String

        Try
            If strInputString.Trim = "" Then Return strInputString

            strFINAL = strInputString
            ' Square brackets become round and doubled spaces are replaced before any rule runs,
            ' so rules can be written with round brackets only.
            For i = 0 To arrFind.GetUpperBound(0)
                strFINAL = strFINAL.Replace(arrFind(i), arrReplace(i))
            Next

            For Each objRep As clsRevEntroReplaceFormatType In strucListsRef.lstReplaceObj
                If objRep.TypeReplace = clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.GENERAL Then
                    If objRep.ApplyOn = clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH Then
                        If objRep.blnExactMatch Then
                            strFINAL = ProcessExactReplace(strFINAL, objRep.strOldValue, objRep.strNewValue, objRep.blnCompareValuesCaseSensitive, objRep.blnReplaceIfItStartsAtPhrase, objRep.blnReplaceIfItEndsAtPhrase)
                        Else
                            strFINAL = strFINAL.Replace(objRep.strOldValue, objRep.strNewValue)
                        End If
                    ElseIf ApplyOn = StndrdRplcmntsApplyOn.ARTIST_ONLY Then
                        If objRep.ApplyOn = clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY Then
                            If objRep.blnExactMatch Then
                                strFINAL = ProcessExactReplace(strFINAL, objRep.strOldValue, objRep.strNewValue, objRep.blnCompareValuesCaseSensitive, objRep.blnReplaceIfItStartsAtPhrase, objRep.blnReplaceIfItEndsAtPhrase)
                            Else
                                strFINAL = strFINAL.Replace(objRep.strOldValue, objRep.strNewValue)
                            End If
                        End If
                    ElseIf ApplyOn = StndrdRplcmntsApplyOn.TITLE_ONLY Then
                        If objRep.ApplyOn = clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY Then
                            If objRep.blnExactMatch Then
                                strFINAL = ProcessExactReplace(strFINAL, objRep.strOldValue, objRep.strNewValue, objRep.blnCompareValuesCaseSensitive, objRep.blnReplaceIfItStartsAtPhrase, objRep.blnReplaceIfItEndsAtPhrase)
                            Else
                                strFINAL = strFINAL.Replace(objRep.strOldValue, objRep.strNewValue)
                            End If
                        End If
                    End If
                End If
            Next

            Return strFINAL
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return strInputString
        End Try
    End Function
    ''' <summary>
    ''' Uppercases the letter before each dot when the character before that letter is a space, a
    ''' dot or "(", which capitalises dotted abbreviations: "the a.b.c. band" gives "the A.B.C.
    ''' band". The string keeps its length, so each search for the next dot can start just past the
    ''' last one.
    ''' </summary>
    Public Function ProcessCapitalizeAbrev(ByVal strInputString As Object) As String
        Try
            Dim strFINAL As String = strInputString
            Dim intPos As Integer

            intPos = strFINAL.IndexOf(".")
            Do While intPos > -1
                If intPos - 2 >= 0 AndAlso (strFINAL.Substring(intPos - 2, 1) = " " Or strFINAL.Substring(intPos - 2, 1) = "." Or strFINAL.Substring(intPos - 2, 1) = "(") Then
                    strFINAL = strFINAL.Substring(0, intPos - 1) & strFINAL.Substring(intPos - 1, 1).ToUpper & strFINAL.Substring(intPos, strFINAL.Length - intPos)
                End If
                If intPos + 2 <= strFINAL.Length - 1 AndAlso (strFINAL.Substring(intPos + 2, 1) = " " Or strFINAL.Substring(intPos + 2, 1) = "." Or strFINAL.Substring(intPos + 2, 1) = ")") _
                    AndAlso intPos - 2 >= 0 AndAlso (strFINAL.Substring(intPos - 2, 1) = " " Or strFINAL.Substring(intPos - 2, 1) = "." Or strFINAL.Substring(intPos - 2, 1) = "(") Then
                    strFINAL = strFINAL.Substring(0, intPos - 1) & strFINAL.Substring(intPos - 1, 1).ToUpper & strFINAL.Substring(intPos, strFINAL.Length - intPos)
                End If
                intPos = strFINAL.IndexOf(".", intPos + 1)
            Loop

            Return strFINAL
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return CStr(strInputString)
        End Try
    End Function
    ''' <summary>
    ''' Uppercases the character after "! " so a new sentence starts with a capital: "wow! yes"
    ''' gives "wow! Yes". It needs exactly one space after the mark and a character two places on; a
    ''' "!" at the end or followed by two spaces is left alone.
    ''' </summary>
    Public Function ProcessCapitalizeExclamation(ByVal strInputString As Object) As String
        Try
            Dim strFINAL As String = strInputString
            Dim intPos As Integer

            intPos = strFINAL.IndexOf("!")
            Do While intPos > -1
                If intPos + 2 <= strFINAL.Length - 1 AndAlso strFINAL.Substring(intPos + 1, 1) = " " AndAlso strFINAL.Substring(intPos + 2, 1) <> " " Then
                    strFINAL = strFINAL.Substring(0, intPos + 2) & strFINAL.Substring(intPos + 2, 1).ToUpper & strFINAL.Substring(intPos + 3, strFINAL.Length - intPos - 3)
                End If
                intPos = strFINAL.IndexOf("!", intPos + 1)
            Loop

            Return strFINAL
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return CStr(strInputString)
        End Try
    End Function
    ''' <summary>
    ''' Replaces strOldValue only where it stands as a whole phrase: the character before must be a
    ''' space, "(", ",", "-" or the start, and the one after a space, ")", ",", "-" or the end;
    ''' start and end count only when their flags allow. Matching ignores case unless
    ''' blnCompareValuesCaseSensitive is set, but the inserted text is always strNewValue as given,
    ''' which lets callers fix a word's case: ("the the band", "the", "The") gives "The The band".
    ''' </summary>
    Public Function ProcessExactReplace(ByVal strInputString As String, ByVal strOldValue As String, ByVal strNewValue As String, Optional ByVal blnCompareValuesCaseSensitive As Boolean = False, Optional ByVal blnReplaceIfItStartsAtPhrase As Boolean = True, Optional ByVal blnReplaceIfItEndsAtPhrase As Boolean = True) As String
        Dim blnNextComma, blnNextDash, blnEnd, blnNextParenthesis, blnNextSpace, blnPrevComma, blnPrevDash, blnStart, blnPrevParenthesis, blnPrevSpace, blnReplaced As Boolean
        Dim intPos As Integer

        Try
            ' Empty input or an empty search value returns at once, as does input already equal to
            ' the new value.
            If strInputString = "" Then Return strInputString
            If strOldValue = "" Then Return strInputString
            If strInputString = strNewValue Then Return strInputString

            intPos = 0
            Dim strTemp As String
            Dim strFINAL As String = strInputString
            Do
                blnReplaced = False
                blnPrevSpace = False
                blnStart = False
                blnPrevParenthesis = False
                blnPrevComma = False
                blnPrevDash = False
                blnNextSpace = False
                blnEnd = False
                blnNextParenthesis = False
                blnNextComma = False
                blnNextDash = False

                If blnCompareValuesCaseSensitive Then
                    intPos = strFINAL.IndexOf(strOldValue, intPos)
                Else
                    intPos = strFINAL.ToLower.IndexOf(strOldValue.ToLower, intPos)
                End If
                If intPos = -1 Then Exit Do

                ' A match at index 0 has no character before it, so only the start flag can
                ' satisfy the left side.
                If intPos = 0 Then
                    If blnReplaceIfItStartsAtPhrase Then
                        blnStart = True
                    Else
                        blnStart = False
                    End If
                ElseIf intPos > 0 Then
                    If strFINAL.Substring(intPos - 1, 1) = " " Then blnPrevSpace = True
                    If strFINAL.Substring(intPos - 1, 1) = "(" Then blnPrevParenthesis = True
                    If strFINAL.Substring(intPos - 1, 1) = "," Then blnPrevComma = True
                    If strFINAL.Substring(intPos - 1, 1) = "-" Then blnPrevDash = True
                End If

                If intPos + strOldValue.Length = strFINAL.Length Then
                    If blnReplaceIfItEndsAtPhrase Then
                        blnEnd = True
                    Else
                        blnEnd = False
                    End If
                ElseIf intPos + strOldValue.Length < strFINAL.Length Then
                    If strFINAL.Substring(intPos + strOldValue.Length, 1) = " " Then blnNextSpace = True
                    If strFINAL.Substring(intPos + strOldValue.Length, 1) = ")" Then blnNextParenthesis = True
                    If strFINAL.Substring(intPos + strOldValue.Length, 1) = "," Then blnNextComma = True
                    If strFINAL.Substring(intPos + strOldValue.Length, 1) = "-" Then blnNextDash = True
                End If

                ' Both a left and a right boundary are needed, so "the" inside "other" fails the
                ' left test and is skipped.
                If (blnPrevSpace Or blnStart Or blnPrevParenthesis Or blnPrevComma Or blnPrevDash) AndAlso (blnNextSpace Or blnEnd Or blnNextParenthesis Or blnNextComma Or blnNextDash) Then
                    strTemp = ""
                    strTemp = strFINAL.Substring(0, intPos)
                    strTemp &= strNewValue
                    strTemp &= strFINAL.Substring(intPos + strOldValue.Length, strFINAL.Length - intPos - strOldValue.Length)
                    strFINAL = strTemp
                    blnReplaced = True
                End If

                ' In the case-insensitive branch the search resumes after the inserted new value
                ' when a replacement was made and after the old value when not, so inserted text
                ' is not searched again; the case-sensitive branch always moves on by the old
                ' value's length.
                If blnCompareValuesCaseSensitive Then
                    If intPos + strOldValue.Length < strFINAL.Length Then
                        intPos = strFINAL.IndexOf(strOldValue, intPos + strOldValue.Length)
                    ElseIf intPos + 1 <= strFINAL.Length Then
                        intPos = strFINAL.IndexOf(strOldValue, intPos + 1)
                    End If
                Else
                    If blnReplaced Then
                        If intPos + strNewValue.Length <= strFINAL.Length Then
                            intPos = strFINAL.ToLower.IndexOf(strOldValue.ToLower, intPos + strNewValue.Length)
                        ElseIf intPos + 1 <= strFINAL.Length Then
                            intPos = strFINAL.ToLower.IndexOf(strOldValue.ToLower, intPos + 1)
                        End If
                    Else
                        If intPos + strOldValue.Length <= strFINAL.Length Then
                            intPos = strFINAL.ToLower.IndexOf(strOldValue.ToLower, intPos + strOldValue.Length)
                        ElseIf intPos + 1 <= strFINAL.Length Then
                            intPos = strFINAL.ToLower.IndexOf(strOldValue.ToLower, intPos + 1)
                        End If
                    End If
                End If
            Loop While intPos > -1

            Return strFINAL
        Catch ex As Exception
            ' The message shows the input and both values to identify the rule that failed; the
            ' input comes back unchanged.
            MessageBox.Show("[" & strInputString & ":" & strOldValue & "/" & strNewValue & "] " & ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return strInputString
        End Try
    End Function
    ''' <summary>
    ''' Fixes case with the CASE_RELATED rules of strucListsRef.lstReplaceObj, chosen by the same
    ''' BOTH, ARTIST_ONLY and TITLE_ONLY logic as ProcessStandardReplacements but always through
    ''' ProcessExactReplace, so these rules only touch whole phrases. A "&amp;" in the input is
    ''' handled first by ProcessCommercialAnd, and blank input is returned as given.
    ''' </summary>
    Public Function ProcessStandardReplacementsCapitalize(ByVal strInputString As String, ByVal ApplyOn As StndrdRplcmntsApplyOn) As String
        Dim intNoChange As Integer

        Try
            If strInputString.Trim = "" Then Return strInputString

            Dim strFINAL As String = strInputString
            If strInputString.IndexOf("&") > -1 Then
                strFINAL = ProcessCommercialAnd(strFINAL)
            End If

            For Each objRep As clsRevEntroReplaceFormatType In strucListsRef.lstReplaceObj
                If objRep.TypeReplace = clsRevEntroReplaceFormatType.StndrdRplcmntsTypeReplace.CASE_RELATED Then
                    If objRep.ApplyOn = clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.BOTH Then
                        strFINAL = ProcessExactReplace(strFINAL, objRep.strOldValue, objRep.strNewValue, objRep.blnCompareValuesCaseSensitive, objRep.blnReplaceIfItStartsAtPhrase, objRep.blnReplaceIfItEndsAtPhrase)
                    ElseIf ApplyOn = StndrdRplcmntsApplyOn.ARTIST_ONLY Then
                        If objRep.ApplyOn = clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.ARTIST_ONLY Then
                            strFINAL = ProcessExactReplace(strFINAL, objRep.strOldValue, objRep.strNewValue, objRep.blnCompareValuesCaseSensitive, objRep.blnReplaceIfItStartsAtPhrase, objRep.blnReplaceIfItEndsAtPhrase)
                            If strFINAL <> strInputString Then
                                Console.Write("1")
                            Else
                                intNoChange += 1
                            End If
                        End If
                    ElseIf ApplyOn = StndrdRplcmntsApplyOn.TITLE_ONLY Then
                        If objRep.ApplyOn = clsRevEntroReplaceFormatType.StndrdRplcmntsApplyOn.TITLE_ONLY Then
                            strFINAL = ProcessExactReplace(strFINAL, objRep.strOldValue, objRep.strNewValue, objRep.blnCompareValuesCaseSensitive, objRep.blnReplaceIfItStartsAtPhrase, objRep.blnReplaceIfItEndsAtPhrase)
                        End If
                    End If
                End If
            Next

            Return strFINAL
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return strInputString
        End Try
    End Function
    ''' <summary>
    ''' Normalises an artist name in a fixed order: lowercase and trim, apply the ARTIST_ONLY and
    ''' BOTH general rules, map characters that file names cannot hold, capitalise each word, fix Mc
    ''' and Mac names, then apply the case rules and the user replace pairs. Lowercasing first means
    ''' the rules and the capitalisation start from lowercase text. Any exception leaves blnERROR
    ''' True with the message.
    ''' </summary>
    Public Function ProcessArtist(ByVal strInputArtistName As String) As strucOutputARTTIL
        Dim intPos As Integer
        Dim objOUT As strucOutputARTTIL = Nothing
        objOUT.blnERROR = True
        Dim strFINAL, strTemp As String
        Dim i, j As Integer

        Try
            strFINAL = strInputArtistName.ToLower
            strFINAL = strFINAL.Trim
            strFINAL = ProcessStandardReplacements(strFINAL, StndrdRplcmntsApplyOn.ARTIST_ONLY)
            ' Characters not allowed in Windows file names are mapped: both slashes become "&",
            ' "*" and "|" become spaces, a double quote becomes an apostrophe, and "?", "<", ">"
            ' and ":" are dropped.
            strFINAL = strFINAL.Replace("/", "&")
            strFINAL = strFINAL.Replace("\", "&")
            strFINAL = strFINAL.Replace("*", " ")
            strFINAL = strFINAL.Replace("|", " ")
            strFINAL = strFINAL.Replace("?", "")
            strFINAL = strFINAL.Replace(">", "")
            strFINAL = strFINAL.Replace("<", "")
            strFINAL = strFINAL.Replace("""", "'")
            strFINAL = strFINAL.Replace(":", "")

            ' An empty result is error 1, which makes ProcessDir drop this part of the name and
            ' split again.
            If strFINAL = "" Then
                objOUT.blnERROR = True
                objOUT.strErrorMessage = "Artist has become empty due to general replacement"
                objOUT.intErrorNum = 1
                Return objOUT
            End If

            ' A single leading dot is removed and the rest trimmed again; the empty check above
            ' guarantees there is a first character to test.
            If strFINAL.Substring(0, 1) = "." Then
                strFINAL = strFINAL.Remove(0, 1)
                strFINAL = strFINAL.Trim
            End If

            ' ProcessComma needs a comma in the string, hence the test.
            If strFINAL.IndexOf(",") > -1 Then
                strFINAL = ProcessComma(strFINAL)
            End If

            ' Builds the name again character by character, uppercasing the first character and
            ' any character after a space, apostrophe, dash, "(" or dot; an "s" after an
            ' apostrophe stays lowercase, so "o'connor's band" gives "O'Connor's Band".
            strTemp = ""
            For i = 0 To strFINAL.Length - 1
                If i <> strFINAL.Length Then
                    If strTemp = "" Then
                        strTemp = strFINAL.Substring(0, 1).ToUpper
                    ElseIf strFINAL.Substring(i - 1, 1) = " " Or strFINAL.Substring(i - 1, 1) = "'" Or strFINAL.Substring(i - 1, 1) = "-" Or strFINAL.Substring(i - 1, 1) = "(" Or strFINAL.Substring(i - 1, 1) = "." Then
                        If strFINAL.Substring(i - 1, 1) = "'" Then
                            If strFINAL.Substring(i, 1) <> "s" Then
                                strTemp &= strFINAL.Substring(i, 1).ToUpper
                            Else
                                strTemp &= strFINAL.Substring(i, 1)
                            End If
                        Else
                            strTemp &= strFINAL.Substring(i, 1).ToUpper
                        End If
                    Else
                        strTemp &= strFINAL.Substring(i, 1)
                    End If
                End If
            Next
            strFINAL = strTemp

            ' Only the first "Mc" is checked, at the start or after a space, and it needs at least
            ' five characters from its position: "Mcdonald" gives "McDonald" by uppercasing the
            ' letter after "Mc".
            intPos = strFINAL.IndexOf("Mc")
            If intPos > -1 AndAlso intPos + 4 <= strFINAL.Length - 1 AndAlso strFINAL.Substring(intPos + 3, 1) <> " " AndAlso (intPos - 1 >= 0 Or intPos = 0) Then
                If intPos = 0 Then
                    strTemp = strFINAL.Substring(0, intPos + 2)
                    strTemp &= strFINAL.Substring(intPos + 2, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 3, strFINAL.Length - intPos - 3)
                    strFINAL = strTemp
                ElseIf strFINAL.Substring(intPos - 1, 1) = " " Then
                    strTemp = strFINAL.Substring(0, intPos + 2)
                    strTemp &= strFINAL.Substring(intPos + 2, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 3, strFINAL.Length - intPos - 3)
                    strFINAL = strTemp
                End If
            End If

            ' Same treatment for the first "Mac": "Macdonald" gives "MacDonald".
            intPos = strFINAL.IndexOf("Mac")
            If intPos > -1 AndAlso intPos + 4 <= strFINAL.Length - 1 AndAlso strFINAL.Substring(intPos + 3, 1) <> " " AndAlso (intPos - 1 >= 0 Or intPos = 0) Then
                If intPos = 0 Then
                    strTemp = strFINAL.Substring(0, intPos + 3)
                    strTemp &= strFINAL.Substring(intPos + 3, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 4, strFINAL.Length - intPos - 4)
                    strFINAL = strTemp
                ElseIf strFINAL.Substring(intPos - 1, 1) = " " Then
                    strTemp = strFINAL.Substring(0, intPos + 3)
                    strTemp &= strFINAL.Substring(intPos + 3, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 4, strFINAL.Length - intPos - 4)
                    strFINAL = strTemp
                End If
            End If

            ' Case rules run after the word capitalisation, so they can lower or raise single
            ' words again.
            strFINAL = ProcessStandardReplacementsCapitalize(strFINAL, StndrdRplcmntsApplyOn.ARTIST_ONLY)

            ' User pairs come last and match whole phrases, ignoring case, with start and end of
            ' the name allowed.
            If strucReplaceObj.strReplaceStrings IsNot Nothing Then
                For j = 0 To strucReplaceObj.strReplaceStrings.GetUpperBound(0) - 1
                    strFINAL = ProcessExactReplace(strFINAL, strucReplaceObj.strReplaceStrings(j), strucReplaceObj.strReplaceStringsWith(j), False, True, True)
                Next
            End If

            objOUT.blnERROR = False
            objOUT.strOutput = strFINAL
        Catch ex As Exception
            objOUT.strErrorMessage = ex.Message
            MessageBox.Show("[" & strInputArtistName & "] " & ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return objOUT
    End Function
    ''' <summary>
    ''' Normalises a title in sentence case: after lowercasing it applies the TITLE_ONLY and BOTH
    ''' general rules, maps characters that file names cannot hold as ProcessArtist does, then
    ''' uppercases only what needs it: the first character, a lone "i", letters after a leading "("
    ''' group, dotted abbreviations, after "! ", after Mr, Mrs, Dr, St and Dj, and after a leading
    ''' number. Then come the optional artist-style parentheses, the case rules, removal of empty
    ''' "()" and the user pairs.
    ''' </summary>
    Public Function ProcessTitle(ByVal strInputTitleName As String, ByVal blnParenthesesContentIsArtist As Boolean) As strucOutputARTTIL
        Dim arrNumbers() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        Dim intNumIdx, intPos, intPosEnd As Integer
        Dim objOUT As strucOutputARTTIL = Nothing
        Dim objArtist As strucOutputARTTIL = Nothing
        Dim strFINAL, strFirstChar, strTemp As String
        Dim intIdx, intRep As Integer

        objOUT.blnERROR = True
        Try
            strFINAL = strInputTitleName.ToLower
            strFINAL = strFINAL.Trim
            ' An input that is empty after trimming is an error without intErrorNum, so ProcessDir
            ' does not retry on it; only emptiness caused by the rules below is error 1.
            If strFINAL = "" Then
                objOUT.blnERROR = True
                objOUT.strErrorMessage = "Title is empty"
                Return objOUT
            End If

            ' The rules run after lowercasing and trimming, so they match against lowercase title
            ' text.
            strFINAL = ProcessStandardReplacements(strFINAL, StndrdRplcmntsApplyOn.TITLE_ONLY)
            If strFINAL = "" Then
                objOUT.blnERROR = True
                objOUT.strErrorMessage = "Title has become empty due to general replacement"
                objOUT.intErrorNum = 1
                Return objOUT
            End If

            ' Same character mapping as in ProcessArtist.
            strFINAL = strFINAL.Replace("/", "&")
            strFINAL = strFINAL.Replace("\", "&")
            strFINAL = strFINAL.Replace("*", " ")
            strFINAL = strFINAL.Replace("|", " ")
            strFINAL = strFINAL.Replace("?", "")
            strFINAL = strFINAL.Replace(">", "")
            strFINAL = strFINAL.Replace("<", "")
            strFINAL = strFINAL.Replace("""", "'")
            strFINAL = strFINAL.Replace(":", "")

            ' One leading ")" and then one leading "." are removed, each followed by a trim.
            If strFINAL.Substring(0, 1) = ")" Then
                strFINAL = strFINAL.Remove(0, 1)
                strFINAL = strFINAL.Trim
            End If
            If strFINAL.Substring(0, 1) = "." Then
                strFINAL = strFINAL.Remove(0, 1)
                strFINAL = strFINAL.Trim
            End If

            ' The helpers below run only when their character is present, which ProcessComma in
            ' particular relies on.
            If strFINAL.IndexOf("im") > -1 Then
                strFINAL = ProcessIm(strFINAL)
            End If
            If strFINAL.IndexOf(",") > -1 Then
                strFINAL = ProcessComma(strFINAL)
            End If
            If strFINAL.IndexOf("(") > -1 Or strFINAL.IndexOf(")") > -1 Then
                strFINAL = ProcessParenthesesNonCase(strFINAL)
            End If

            If strFINAL.IndexOf("i") > -1 Then
                For intIdx = strFINAL.IndexOf("i") To strFINAL.Length - 1
                    If strFINAL.Substring(intIdx, 1) = "i" AndAlso intIdx > 0 AndAlso (strFINAL.Substring(intIdx - 1, 1) = " " Or strFINAL.Substring(intIdx - 1, 1) = "(") Then
                        If intIdx = strFINAL.Length - 1 Then
                            strTemp = strFINAL.Substring(0, intIdx - 1) & " I"
                            strTemp &= strFINAL.Substring(intIdx + 1, strFINAL.Length - intIdx - 1)
                            strFINAL = strTemp
                        ElseIf strFINAL.Substring(intIdx + 1, 1) = " " Or strFINAL.Substring(intIdx + 1, 1) = ")" Or strFINAL.Substring(intIdx + 1, 1) = "'" Then
                            strTemp = strFINAL.Substring(0, intIdx)
                            strTemp = strTemp & "I" & strFINAL.Substring(strTemp.Length + 1, strFINAL.Length - strTemp.Length - 1)
                            strFINAL = strTemp
                        End If
                    End If
                Next
            End If

            ' Only the first letter is uppercased here; the rest of the title stays lowercase
            ' unless a later step raises it, so "my song" gives "My song".
            strFirstChar = strFINAL.Substring(0, 1)
            strFirstChar = strFirstChar.ToUpper
            strFINAL = strFirstChar & strFINAL.Substring(1, strFINAL.Length - 1)

            If strFINAL.Substring(0, 1) = "(" Then
                strFINAL = ProcessParenthesesCase(strFINAL)
            End If
            If strFINAL.IndexOf(".") > -1 Then
                strFINAL = ProcessCapitalizeAbrev(strFINAL)
            End If
            If strFINAL.IndexOf("!") > -1 Then
                strFINAL = ProcessCapitalizeExclamation(strFINAL)
            End If

            'MR
            intPos = strFINAL.IndexOf("mr.")
            If intPos = -1 Then intPos = strFINAL.IndexOf("Mr.")
            If intPos = -1 Then intPos = strFINAL.IndexOf("mr ")
            If intPos = -1 Then intPos = strFINAL.IndexOf("Mr ")
            ' The first of "mr.", "Mr.", "mr " and "Mr " found is used, and it needs at least five
            ' characters from its position: a space at offset 3 marks the dotted form and one at
            ' offset 2 the plain form, and the word after it is uppercased. "hello mr. jones"
            ' gives "hello mr. Jones", and the exact replace below then makes it "hello Mr.
            ' Jones".
            If intPos > -1 AndAlso intPos + 4 <= strFINAL.Length - 1 Then
                If strFINAL.Substring(intPos + 3, 1) = " " Then
                    strTemp = strFINAL.Substring(0, intPos + 4)
                    strTemp &= strFINAL.Substring(intPos + 4, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 5, strFINAL.Length - intPos - 5)
                    strFINAL = strTemp
                ElseIf strFINAL.Substring(intPos + 2, 1) = " " Then
                    strTemp = strFINAL.Substring(0, intPos + 3)
                    strTemp &= strFINAL.Substring(intPos + 3, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 4, strFINAL.Length - intPos - 4)
                    strFINAL = strTemp
                End If
            End If
            strFINAL = ProcessExactReplace(strFINAL, "mr.", "Mr.", False, True, True)

            'MRS
            intPos = strFINAL.IndexOf("mrs.")
            If intPos = -1 Then intPos = strFINAL.IndexOf("Mrs.")
            If intPos = -1 Then intPos = strFINAL.IndexOf("mrs ")
            If intPos = -1 Then intPos = strFINAL.IndexOf("Mrs ")
            ' Mrs is one character longer than Mr, so the space is looked for at offsets 4 and 3.
            If intPos > -1 AndAlso intPos + 4 <= strFINAL.Length - 1 Then
                If strFINAL.Substring(intPos + 4, 1) = " " Then
                    strTemp = strFINAL.Substring(0, intPos + 5)
                    strTemp &= strFINAL.Substring(intPos + 5, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 6, strFINAL.Length - intPos - 6)
                    strFINAL = strTemp
                ElseIf strFINAL.Substring(intPos + 3, 1) = " " Then
                    strTemp = strFINAL.Substring(0, intPos + 4)
                    strTemp &= strFINAL.Substring(intPos + 4, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 5, strFINAL.Length - intPos - 5)
                    strFINAL = strTemp
                End If
            End If
            strFINAL = ProcessExactReplace(strFINAL, "mrs.", "Mrs.", False, True, True)

            'DR
            intPos = strFINAL.IndexOf("dr.")
            If intPos = -1 Then intPos = strFINAL.IndexOf("Dr.")
            If intPos = -1 Then intPos = strFINAL.IndexOf("dr ")
            If intPos = -1 Then intPos = strFINAL.IndexOf("Dr ")
            ' Dr, and St below, use the same offsets as Mr; St looks only for the dotted forms.
            If intPos > -1 AndAlso intPos + 4 <= strFINAL.Length - 1 Then
                If strFINAL.Substring(intPos + 3, 1) = " " Then
                    strTemp = strFINAL.Substring(0, intPos + 4)
                    strTemp &= strFINAL.Substring(intPos + 4, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 5, strFINAL.Length - intPos - 5)
                    strFINAL = strTemp
                ElseIf strFINAL.Substring(intPos + 2, 1) = " " Then
                    strTemp = strFINAL.Substring(0, intPos + 3)
                    strTemp &= strFINAL.Substring(intPos + 3, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 4, strFINAL.Length - intPos - 4)
                    strFINAL = strTemp
                End If
            End If
            strFINAL = ProcessExactReplace(strFINAL, "dr.", "Dr.", False, True, True)

            'ST
            intPos = strFINAL.IndexOf("st.")
            If intPos = -1 Then intPos = strFINAL.IndexOf("St.")
            If intPos > -1 AndAlso intPos + 4 <= strFINAL.Length - 1 Then
                If strFINAL.Substring(intPos + 3, 1) = " " Then
                    strTemp = strFINAL.Substring(0, intPos + 4)
                    strTemp &= strFINAL.Substring(intPos + 4, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 5, strFINAL.Length - intPos - 5)
                    strFINAL = strTemp
                ElseIf strFINAL.Substring(intPos + 2, 1) = " " Then
                    strTemp = strFINAL.Substring(0, intPos + 3)
                    strTemp &= strFINAL.Substring(intPos + 3, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 4, strFINAL.Length - intPos - 4)
                    strFINAL = strTemp
                End If
            End If
            strFINAL = ProcessExactReplace(strFINAL, "st.", "St.", False, True, True)

            'DJ
            intPos = strFINAL.IndexOf("dj ")
            ' Dj gets its following word uppercased but no exact replace of its own, so its own
            ' letters keep the case they had.
            If intPos = -1 Then intPos = strFINAL.IndexOf("DJ ")
            If intPos = -1 Then intPos = strFINAL.IndexOf("Dj ")
            If intPos > -1 AndAlso intPos + 4 <= strFINAL.Length - 1 Then
                If strFINAL.Substring(intPos + 3, 1) = " " Then
                    strTemp = strFINAL.Substring(0, intPos + 4)
                    strTemp &= strFINAL.Substring(intPos + 4, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 5, strFINAL.Length - intPos - 5)
                    strFINAL = strTemp
                ElseIf strFINAL.Substring(intPos + 2, 1) = " " Then
                    strTemp = strFINAL.Substring(0, intPos + 3)
                    strTemp &= strFINAL.Substring(intPos + 3, 1).ToUpper
                    strTemp &= strFINAL.Substring(intPos + 4, strFINAL.Length - intPos - 4)
                    strFINAL = strTemp
                End If
            End If

            ' A title starting with a digit gets the letter after the number uppercased: "1 song"
            ' gives "1 Song", and "12 song" gives "12 Song" through the second-digit branch.
            intNumIdx = Array.IndexOf(arrNumbers, strFINAL.Substring(0, 1))
            If intNumIdx > -1 AndAlso strFINAL.Length > 2 Then
                If strFINAL.Substring(1, 1) = " " Then
                    strTemp = strFINAL.Substring(0, 2)
                    strTemp &= strFINAL.Substring(2, 1).ToUpper
                    strTemp &= strFINAL.Substring(3, strFINAL.Length - 3)
                    strFINAL = strTemp
                ElseIf strFINAL.Substring(1, 1) <> " " Then
                    intNumIdx = Array.IndexOf(arrNumbers, strFINAL.Substring(1, 1))
                    If intNumIdx > -1 AndAlso intNumIdx + 1 <= strFINAL.Length - 1 Then
                        strTemp = strFINAL.Substring(0, 3)
                        If intNumIdx + 2 < strFINAL.Length - 1 Then
                            strTemp &= strFINAL.Substring(3, 1).ToUpper
                            strTemp &= strFINAL.Substring(4, strFINAL.Length - 4)
                            strFINAL = strTemp
                        End If
                    End If
                End If
            End If

            ' The text of the first "(...)" is run through ProcessArtist, so every word in it is
            ' capitalised; if ProcessArtist reports an error the text stays as it was.
            If blnParenthesesContentIsArtist Then
                intPos = strFINAL.IndexOf("(")
                If intPos > -1 Then
                    intPosEnd = strFINAL.IndexOf(")", intPos)
                    If intPosEnd > -1 Then
                        strTemp = strFINAL.Substring(intPos + 1, intPosEnd - intPos - 1)
                        objArtist = ProcessArtist(strTemp)
                        If Not objArtist.blnERROR Then
                            strTemp = strFINAL.Substring(0, intPos + 1)
                            strTemp &= objArtist.strOutput
                            strTemp &= strFINAL.Substring(intPosEnd, strFINAL.Length - intPosEnd)
                            strFINAL = strTemp
                            objArtist = Nothing
                        End If
                    End If
                End If
            End If

            ' Title case rules run after the artist-style pass on the parentheses and before the
            ' fixed word list below.
            strFINAL = ProcessStandardReplacementsCapitalize(strFINAL, StndrdRplcmntsApplyOn.TITLE_ONLY)

            If blnParenthesesContentIsArtist Then
                ' Because matching ignores case and each new value is lowercase, these replaces
                ' lower a fixed set of words again after the artist-style capitalisation: with no
                ' other rules matching, "My song (john smith remix)" becomes "(John Smith Remix)"
                ' above and "(John Smith remix)" here. Words replaced with both flags False are
                ' left alone at the very start or end of the title.
                strFINAL = ProcessExactReplace(strFINAL, "version", "version", False, True, True)
                strFINAL = ProcessExactReplace(strFINAL, "rework", "rework", False, True, True)
                strFINAL = ProcessExactReplace(strFINAL, "remix", "remix", False, True, True)
                strFINAL = ProcessExactReplace(strFINAL, "mix", "mix", False, True, True)
                strFINAL = ProcessExactReplace(strFINAL, "radio", "radio", False, True, True)
                strFINAL = ProcessExactReplace(strFINAL, "edit", "edit", False, True, True)
                strFINAL = ProcessExactReplace(strFINAL, "from", "from", False, True, True)
                strFINAL = ProcessExactReplace(strFINAL, "the", "the", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "mashup", "mashup", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "Remake", "remake", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "presents", "presents", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "club", "club", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "intro", "intro", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "by", "by", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "acoustic", "acoustic", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "ballad", "ballad", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "ambient", "ambient", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "album", "album", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "release", "release", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "intro", "intro", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "ballad", "ballad", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "vocal", "vocal", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "dub", "dub", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "re-version", "re-version", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "extended", "extended", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "juicy", "juicy", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "master", "master", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "bootleg", "bootleg", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "monster", "monster", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "electro", "electro", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "warehouse", "warehouse", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "funhouse", "funhouse", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "uplifiting", "uplifiting", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "on", "on", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "sunset", "sunset", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "cut", "cut", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "original", "original", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "main", "main", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "alternative", "alternative", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "big", "big", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "room", "room", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "king", "king", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "theme", "theme", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "musical", "musical", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "live", "live", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "hide", "hide", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "more", "more", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "midnight", "midnight", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "party", "party", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "break", "break", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "liquidmix", "liquidmix", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "project", "project", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "turn", "turn", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "it", "it", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "up", "up", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "cover", "cover", False, False, False)
                strFINAL = ProcessExactReplace(strFINAL, "tour", "tour", False, False, False)
            End If

            ' Empty parentheses left by the replacements are dropped before the user pairs run.
            strFINAL = strFINAL.Replace("()", "").Trim

            ' User pairs match whole phrases ignoring case, as in ProcessArtist.
            If strucReplaceObj.strReplaceStrings IsNot Nothing Then
                For intRep = 0 To strucReplaceObj.strReplaceStrings.GetUpperBound(0) - 1
                    strFINAL = ProcessExactReplace(strFINAL, strucReplaceObj.strReplaceStrings(intRep), strucReplaceObj.strReplaceStringsWith(intRep), False, True, True)
                Next
            End If

            objOUT.blnERROR = False
            objOUT.strOutput = strFINAL
        Catch ex As Exception
            objOUT.strErrorMessage = ex.Message
            MessageBox.Show("[" & strInputTitleName & "] " & ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return objOUT
    End Function
    ''' <summary>
    ''' Removes the first occurrence of a track number together with up to two separator characters
    ''' on each side and returns the rest trimmed. Before the number ".", space, "-", "(" and "["
    ''' count as separators, after it ".", space, "-", ")" and "]". "01. Song" with "01" gives
    ''' "Song", and "Artist - 05 - Song" gives "Artist Song", the two sides joined by one space.
    ''' When the number is absent or nothing would remain, the input comes back unchanged.
    ''' </summary>
    Public Function ProcessTrack_CleanUp(ByVal strInputTrackString As String, ByVal strInputTrackToBeRemoved As String) As String
        Dim intPos As Integer

        Try
            intPos = strInputTrackString.IndexOf(strInputTrackToBeRemoved)
            If intPos <> -1 Then
                Dim strNext1, strPrev1, strNext2, strPrev2 As String
                Dim strOUT As String = ""

                If intPos = 0 Then
                    strNext1 = ""
                    strNext2 = ""
                    If intPos + strInputTrackToBeRemoved.Length + 1 < strInputTrackString.Length Then
                        strNext1 = strInputTrackString.Substring(intPos + strInputTrackToBeRemoved.Length, 1)
                        If intPos + strInputTrackToBeRemoved.Length + 2 < strInputTrackString.Length Then
                            strNext2 = strInputTrackString.Substring(intPos + strInputTrackToBeRemoved.Length + 1, 1)
                        End If
                    End If

                    If strNext1 = "." Or strNext1 = " " Or strNext1 = "-" Or strNext1 = ")" Or strNext1 = "]" Then
                        If strNext2 = "." Or strNext2 = " " Or strNext2 = "-" Or strNext2 = ")" Or strNext2 = "]" Then
                            strOUT = strInputTrackString.Substring(strInputTrackToBeRemoved.Length + 2, strInputTrackString.Length - strInputTrackToBeRemoved.Length - 2)
                        Else
                            strOUT = strInputTrackString.Substring(strInputTrackToBeRemoved.Length + 1, strInputTrackString.Length - strInputTrackToBeRemoved.Length - 1)
                        End If
                    Else
                        strOUT = strInputTrackString.Substring(strInputTrackToBeRemoved.Length, strInputTrackString.Length - strInputTrackToBeRemoved.Length)
                    End If
                Else
                    strPrev1 = ""
                    strPrev2 = ""
                    strPrev1 = strInputTrackString.Substring(intPos - 1, 1)
                    If intPos - 2 >= 0 Then
                        strPrev2 = strInputTrackString.Substring(intPos - 2, 1)
                    End If

                    If strPrev1 = "." Or strPrev1 = " " Or strPrev1 = "-" Or strPrev1 = "(" Or strPrev1 = "[" Then
                        If strPrev2 = "." Or strPrev2 = " " Or strPrev2 = "-" Or strPrev2 = "(" Or strPrev2 = "[" Then
                            strOUT = strInputTrackString.Substring(0, intPos - 2)
                        Else
                            strOUT = strInputTrackString.Substring(0, intPos - 1)
                        End If
                    End If

                    ' With no separator before the number, everything up to it is kept.
                    If strOUT = "" Then
                        strOUT = strInputTrackString.Substring(0, intPos)
                    End If

                    ' The separators after the number are read from the input, past the number.
                    strNext1 = ""
                    strNext2 = ""
                    If intPos + strInputTrackToBeRemoved.Length + 1 < strInputTrackString.Length Then
                        strNext1 = strInputTrackString.Substring(intPos + strInputTrackToBeRemoved.Length, 1)
                        If intPos + strInputTrackToBeRemoved.Length + 2 < strInputTrackString.Length Then
                            strNext2 = strInputTrackString.Substring(intPos + strInputTrackToBeRemoved.Length + 1, 1)
                        End If
                    End If

                    If strNext1 = "." Or strNext1 = " " Or strNext1 = "-" Or strNext1 = ")" Or strNext1 = "]" Then
                        If strNext2 = "." Or strNext2 = " " Or strNext2 = "-" Or strNext2 = ")" Or strNext2 = "]" Then
                            strOUT = strOUT.Trim & " " & strInputTrackString.Substring(intPos + strInputTrackToBeRemoved.Length + 2).Trim
                        Else
                            strOUT = strOUT.Trim & " " & strInputTrackString.Substring(intPos + strInputTrackToBeRemoved.Length + 1).Trim
                        End If
                    Else
                        strOUT &= strInputTrackString.Substring(intPos + strInputTrackToBeRemoved.Length, strInputTrackString.Length - strInputTrackToBeRemoved.Length - intPos)
                    End If
                End If

                If strOUT <> "" Then
                    Return strOUT.Trim
                End If
                Return strInputTrackString
            End If

            Return strInputTrackString
        Catch ex As Exception
            MessageBox.Show("[" & strInputTrackString & "] " & ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return strInputTrackString
        End Try
    End Function
    ''' <summary>
    ''' Finds a track number in one part of a file name. Without extended search the part counts
    ''' only when, trimmed, it is all digits: "07" gives "07" and "07 song" is an error. With
    ''' extended search it collects runs of adjacent digits, picks one, and returns in
    ''' strOutputRemains the text left once ProcessTrack_CleanUp has removed it: "01 Song" gives
    ''' "01" with "Song".
    ''' </summary>
    Public Function ProcessTrack(ByVal strInputTrackString As String, ByVal blnExtendedSearch As Boolean) As strucOutputTRACK
        Dim arrNumbers() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        Dim arrGroups() As String
        Dim blnInGroup As Boolean
        Dim intDigit, intFind, intSingle, intDouble, intLast As Integer
        Dim arrPos() As Integer
        Dim intChar, intCount As Integer
        Dim objOUT As strucOutputTRACK = Nothing
        Dim strNumbers, strInput As String

        Try
            ' Empty input is an error with no message.
            If strInputTrackString = "" Then
                objOUT.blnERROR = True
                Return objOUT
            End If

            strInput = strInputTrackString.Trim
            strNumbers = ""
            intCount = 0
            arrPos = Nothing

            ' Records every digit and its index; the extended search below works on these indices
            ' to find adjacent runs.
            For intChar = 0 To strInput.Length - 1
                intFind = Array.IndexOf(arrNumbers, strInput.Substring(intChar, 1))
                If intFind > -1 Then
                    strNumbers &= strInput.Substring(intChar, 1)
                    If intCount = 0 Then
                        ReDim arrPos(0)
                    Else
                        ReDim Preserve arrPos(intCount)
                    End If
                    arrPos(arrPos.GetUpperBound(0)) = intChar
                    intCount += 1
                End If
            Next

            ' The scan groups runs of adjacent digits into arrGroups, and a digit with no digit
            ' beside it starts no group: for "a 12 b 345" the groups are "12" and "345".
            If blnExtendedSearch Then
                objOUT.blnERROR = True
                arrGroups = Nothing
                intLast = -1
                blnInGroup = False

                If arrPos IsNot Nothing Then
                    For intDigit = 0 To arrPos.GetUpperBound(0)
                        If intDigit + 1 <= arrPos.GetUpperBound(0) Then
                            If arrPos(intDigit) + 1 = arrPos(intDigit + 1) Then
                                If Not objOUT.blnERROR Then
                                    If arrPos(intDigit) - 1 = intLast Then
                                        intLast = arrPos(intDigit)
                                        arrGroups(arrGroups.GetUpperBound(0)) &= strInput.Substring(intLast, 1)
                                    ElseIf Not blnInGroup Then
                                        ReDim Preserve arrGroups(arrGroups.GetUpperBound(0) + 1)
                                        arrGroups(arrGroups.GetUpperBound(0)) = strInput.Substring(arrPos(intDigit), 1)
                                        blnInGroup = True
                                    Else
                                        arrGroups(arrGroups.GetUpperBound(0)) &= strInput.Substring(arrPos(intDigit), 1)
                                    End If
                                Else
                                    intLast = arrPos(intDigit)
                                    If blnInGroup Then
                                        arrGroups(arrGroups.GetUpperBound(0)) &= strInput.Substring(intLast, 1)
                                    Else
                                        If arrGroups Is Nothing Then
                                            ReDim arrGroups(0)
                                        Else
                                            ReDim Preserve arrGroups(arrGroups.GetUpperBound(0) + 1)
                                        End If
                                        arrGroups(arrGroups.GetUpperBound(0)) = strInput.Substring(intLast, 1)
                                    End If
                                    objOUT.blnERROR = False
                                    blnInGroup = True
                                End If
                            ElseIf intDigit > 0 AndAlso arrPos(intDigit) - 1 = arrPos(intDigit - 1) Then
                                If blnInGroup Then
                                    arrGroups(arrGroups.GetUpperBound(0)) &= strInput.Substring(arrPos(intDigit), 1)
                                    blnInGroup = False
                                Else
                                    intLast = arrPos(intDigit)
                                End If
                            End If
                        ElseIf intDigit = arrPos.GetUpperBound(0) AndAlso Not objOUT.blnERROR Then
                            If arrPos(intDigit) - 1 = intLast Then
                                intLast = arrPos(intDigit)
                                arrGroups(arrGroups.GetUpperBound(0)) &= strInput.Substring(intLast, 1)
                            ElseIf blnInGroup Then
                                arrGroups(arrGroups.GetUpperBound(0)) &= strInput.Substring(arrPos(intDigit), 1)
                            End If
                        End If
                    Next
                End If

                objOUT.strOutputRemains = ""
                ' With no run of two digits a single digit still counts: the first digit found is
                ' the track, with no remains, so "track 5" gives "5".
                If arrGroups Is Nothing Then
                    If arrPos IsNot Nothing Then
                        objOUT.blnERROR = False
                        objOUT.strOutput = strInput.Chars(arrPos(0))
                        Return objOUT
                    End If
                    objOUT.blnERROR = True
                    Return objOUT
                End If

                ' One group: more than three digits is an error, so a lone "1999" is refused; a
                ' group equal to the whole part is the track with no remains; otherwise the rest
                ' of the part becomes the remains.
                If arrGroups.Count = 1 Then
                    If arrGroups(0).Length > 3 Then
                        objOUT.blnERROR = True
                    ElseIf arrGroups(0) = strInputTrackString.Trim Then
                        objOUT.blnERROR = False
                        objOUT.strOutput = arrGroups(0)
                    Else
                        objOUT.strOutput = arrGroups(0)
                        objOUT.strOutputRemains = ProcessTrack_CleanUp(strInputTrackString.Trim, arrGroups(0))
                    End If
                ElseIf arrGroups.Count > 1 Then
                    intSingle = -1
                    intDouble = -1
                    For intCount = 0 To arrGroups.GetUpperBound(0)
                        If arrGroups(intCount).Length = 1 Then
                            intSingle = intCount
                        ElseIf arrGroups(intCount).Length = 2 Then
                            intDouble = intCount
                            Exit For
                        End If
                    Next
                    If intDouble <> -1 Then
                        objOUT.strOutput = arrGroups(intDouble)
                        objOUT.strOutputRemains = ProcessTrack_CleanUp(strInputTrackString.Trim, objOUT.strOutput)
                    ElseIf intSingle <> -1 Then
                        objOUT.strOutput = arrGroups(intSingle)
                        objOUT.strOutputRemains = ProcessTrack_CleanUp(strInputTrackString.Trim, objOUT.strOutput)
                    Else
                        objOUT.blnERROR = True
                    End If
                End If
                Return objOUT
            End If

            ' Plain mode leaves strOutputRemains Nothing, which VB's string comparison treats as
            ' equal to "" in ProcessDir.
            If strNumbers <> "" Then
                If strNumbers = strInputTrackString.Trim Then
                    objOUT.blnERROR = False
                    objOUT.strOutput = strInput
                Else
                    objOUT.blnERROR = True
                End If
            Else
                objOUT.blnERROR = True
            End If
        Catch ex As Exception
            objOUT.strErrorMessage = ex.Message
            MessageBox.Show("[" & strInputTrackString & "] " & ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return objOUT
    End Function
    ''' <summary>
    ''' Returns a new array without the elements at the listed indices; indices outside the array
    ''' and repeated indices have no effect. If every element is removed the original array is
    ''' returned, because an empty result is never built.
    ''' </summary>
    Public Function ProcessDeleteItemInArray(ByVal arrInputArray() As String, ByVal arrInputIndexToBeRemoved() As Integer) As String()
        Dim blnRemove As Boolean
        Dim arrOUT() As String
        Dim intCount, i, j As Integer

        Try
            intCount = 0
            arrOUT = Nothing
            For i = 0 To arrInputArray.GetUpperBound(0)
                For j = 0 To arrInputIndexToBeRemoved.GetUpperBound(0)
                    If i = arrInputIndexToBeRemoved(j) Then
                        blnRemove = True
                        Exit For
                    End If
                Next
                If Not blnRemove Then
                    If arrOUT Is Nothing Then
                        ReDim arrOUT(intCount)
                    Else
                        ReDim Preserve arrOUT(intCount)
                    End If
                    arrOUT(arrOUT.GetUpperBound(0)) = arrInputArray(i)
                    intCount += 1
                    blnRemove = False
                End If
                blnRemove = False
            Next

            If arrOUT IsNot Nothing Then
                Return arrOUT
            End If
            Return arrInputArray
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return arrInputArray
        End Try
    End Function
    ''' <summary>
    ''' Compares the extension with each entry of strucListsRef.arrSupportedExtensions exactly and
    ''' case-sensitively; "" is refused before the list is read, and a Nothing list throws to the
    ''' caller since nothing here catches it.
    ''' </summary>
    Public Function ProcessSupportedExtension(ByVal strExtension As String) As Boolean
        Dim blnFound As Boolean = False

        If strExtension = "" Then Return False

        For i = 0 To strucListsRef.arrSupportedExtensions.GetUpperBound(0)
            If strExtension = strucListsRef.arrSupportedExtensions(i) Then
                blnFound = True
                Exit For
            End If
        Next

        Return blnFound
    End Function
    ''' <summary>
    ''' Reports whether any of the featuring markers that ProcessFeatInTitle splits on occurs in the
    ''' string, ignoring case, with square brackets read as round; callers use it as the guard
    ''' ProcessFeatInTitle needs.
    ''' </summary>
    Public Function ProcessStrContainsFeatInfo(ByVal strinputStr As String) As Boolean
        strinputStr = strinputStr.Replace("[", "(")
        Dim blnRet As Boolean

        If strinputStr.ToLower.IndexOf(" featuring ") > -1 Or strinputStr.ToLower.IndexOf(" (featuring ") > -1 _
            Or strinputStr.ToLower.IndexOf(" feat ") > -1 Or strinputStr.ToLower.IndexOf(" (feat ") > -1 _
            Or strinputStr.ToLower.IndexOf(" feat. ") > -1 Or strinputStr.ToLower.IndexOf(" (feat. ") > -1 _
            Or strinputStr.ToLower.IndexOf(" ft ") > -1 Or strinputStr.ToLower.IndexOf(" (ft ") > -1 _
            Or strinputStr.ToLower.IndexOf(" ft. ") > -1 Or strinputStr.ToLower.IndexOf(" duet ") > -1 _
            Or strinputStr.ToLower.IndexOf(" (duet ") > -1 Or strinputStr.ToLower.IndexOf(" (ft.") > -1 _
            Or strinputStr.ToLower.IndexOf(" (ft. ") > -1 Then
            blnRet = True
        Else
            blnRet = False
        End If

        Return blnRet
    End Function
    ''' <summary>
    ''' Parses every supported file of a folder into track, artist and title. The list comes from
    ''' disk or from the cache in objEditedColl; each name is cleaned, split on its delimiter, and
    ''' the parts are handled by count through the labels PROCESS_TWO, PROCESS_THREE and CHECK_MORE,
    ''' which rewrite arrParts and jump between each other until DONE_SPLIT stores the results.
    ''' strArtistNameIfEmpty is a fallback artist for names with too few parts and can be replaced
    ''' by a tag's artist; with blnReadMisID3 the tag also fills pieces the name lacks.
    ''' </summary>
    Public Function ProcessDir(ByVal strPath As String, ByVal objOPT As stucOptions, ByVal blnReadMisID3 As Boolean, Optional ByVal objEditedColl As strFilePropArray = Nothing, Optional ByVal strArtistNameIfEmpty As String = "") As strFilePropArray
        Dim blnFeat As Boolean
        Dim intFile As Integer
        Dim arrFeat() As String
        Dim objID3 As clsID3_EXT
        Dim arrParts() As String
        Dim arrNew() As String
        Dim intTrackPos As Integer
        Dim arrEmpty() As Integer
        Dim intNoSpaceCount, intSpaceCount As Integer
        Dim i, intPart, intRep, intCount As Integer
        Dim objID3Ret As strucRet
        Dim strFileName, strExt As String
        Dim arrDot(), arrPath() As String
        Dim objOUT As strFilePropArray = Nothing
        objID3 = New clsID3_EXT
        objID3Ret = Nothing
        objOUT.blnError = True
        Dim arrFiles() As String
        Dim strName, strTemp, strJoin, strFileFull As String
        Dim objArtist, objTitle As strucOutputARTTIL
        Dim objTrack As strucOutputTRACK

        Try
            ' objOPT is a ByVal copy, so clearing blnDisposeCache here does not reset the caller's
            ' option.
            If objOPT.blnDisposeCache Then
                objEditedColl = Nothing
                objOPT.blnDisposeCache = False
            End If

            ' A cache built for another folder is dropped, so entries never carry over between
            ' folders.
            If objEditedColl.objFilePropObjArray IsNot Nothing AndAlso strPath <> objEditedColl.strParentalFolder Then
                objEditedColl = Nothing
            End If

            If objEditedColl.objFilePropObjArray Is Nothing Then
                intFile = 0
                ' Paths are turned into backslash form first so the Split on "\" below finds the
                ' file name on every platform, and the sort puts the files in name order.
                arrFiles = Array.ConvertAll(System.IO.Directory.GetFiles(strPath), AddressOf DoRetWinPath)
                Array.Sort(arrFiles)
                objOUT.blnFilePropObjArrayIsCache = False
                For Each strFileFull In arrFiles
                    arrPath = strFileFull.Split("\")
                    strFileName = arrPath(arrPath.GetUpperBound(0))
                    ' The extension is the text after the last dot, lowercased before the
                    ' supported-list check.
                    arrDot = strFileName.Split(".")
                    If arrDot.Length > 0 Then
                        strExt = arrDot(arrDot.Length - 1).ToLower
                        If ProcessSupportedExtension(strExt) Then
                            If intFile = 0 Then
                                ReDim objOUT.objFilePropObjArray(0)
                            Else
                                ReDim Preserve objOUT.objFilePropObjArray(intFile)
                            End If
                            objOUT.objFilePropObjArray(intFile).strInputputFileName = strFileName
                            objOUT.objFilePropObjArray(intFile).strWorkingFileName = strFileName
                            objOUT.objFilePropObjArray(intFile).strDirectoryPath = strFileFull
                            objOUT.objFilePropObjArray(intFile).strExtension = strExt
                            objOUT.objFilePropObjArray(intFile).blnExtension = True
                            objOUT.objFilePropObjArray(intFile).blnUseSpaceDelimeter = False
                            objOUT.objFilePropObjArray(intFile).blnError = False
                            intFile += 1
                        End If
                    End If
                Next
                objOUT.strParentalFolder = strPath
            Else
                ' Copying the structure copies the reference to the cached entry array, so the
                ' changes made below to each entry also land in the caller's cache.
                objOUT = objEditedColl
                objOUT.blnFilePropObjArrayIsCache = True
            End If

            If objOUT.objFilePropObjArray IsNot Nothing Then
                For i = 0 To objOUT.objFilePropObjArray.Count - 1
                    ' Clipboard mode replaces the name text with line i of arrClipboardCollection
                    ' and keeps the file's own extension.
                    If objOPT.blnReadFromClipboard Then
                        arrDot = objOUT.objFilePropObjArray(i).strWorkingFileName.Split(".")
                        strFileName = objOPT.arrClipboardCollection(i) & "." & arrDot(arrDot.GetUpperBound(0))
                        arrDot = Nothing
                    Else
                        strFileName = objOUT.objFilePropObjArray(i).strWorkingFileName
                    End If

                    ' Underscores become spaces, "--" becomes " - ", and the acute accent and
                    ' backtick become apostrophes, before any user pair runs.
                    strFileName = strFileName.Replace("_", " ")
                    strFileName = strFileName.Replace("--", " - ")
                    strFileName = strFileName.Replace("´", "'")
                    strFileName = strFileName.Replace("`", "'")

                    If strucReplaceObj.strReplaceStrings IsNot Nothing Then
                        For intRep = 0 To strucReplaceObj.strReplaceStrings.GetUpperBound(0) - 1
                            ' A pair whose search value is "." is applied to the base name only:
                            ' the part after the last dot is split off and put back, so "a.b.mp3"
                            ' with "." to " " gives "a b.mp3".
                            If strucReplaceObj.strReplaceStrings(intRep) = "." Then
                                arrDot = strFileName.Split(".")
                                strJoin = ""
                                For intPart = 0 To arrDot.GetUpperBound(0) - 1
                                    strJoin = strJoin & arrDot(intPart) & "."
                                Next
                                strJoin = strJoin.Substring(0, strJoin.Length - 1)
                                strFileName = strJoin.Replace(strucReplaceObj.strReplaceStrings(intRep), strucReplaceObj.strReplaceStringsWith(intRep))
                                strFileName = strFileName & "." & arrDot(arrDot.GetUpperBound(0))
                            Else
                                strFileName = strFileName.Replace(strucReplaceObj.strReplaceStrings(intRep), strucReplaceObj.strReplaceStringsWith(intRep))
                            End If
                        Next
                    End If

                    If objOPT.blnProcessRepairXdash Then
                        strFileName = ProcessRepairXdash(strFileName)
                    End If

                    ' The cleaned name is stored for the parse below and becomes strOutputFileName
                    ' at the end.
                    objOUT.objFilePropObjArray(i).strWorkingFileName = strFileName
                Next
            End If

            If objOUT.objFilePropObjArray IsNot Nothing Then
                ' An explicit split option fixes the delimiter for every file; otherwise each file
                ' votes by whether its name contains " - ", and on a tie or majority every file
                ' uses " - ". When " - " loses, the flag keeps its earlier value, which is False
                ' for a freshly built list.
                If objOPT.blnSplitDashSpaces OrElse objOPT.blnSplitDashNoSpaces Then
                    For i = 0 To objOUT.objFilePropObjArray.Length - 1
                        If objOPT.blnSplitDashSpaces Then
                            objOUT.objFilePropObjArray(i).blnUseSpaceDelimeter = True
                        ElseIf objOPT.blnSplitDashNoSpaces Then
                            objOUT.objFilePropObjArray(i).blnUseSpaceDelimeter = False
                        End If
                    Next
                Else
                    intSpaceCount = 0
                    intNoSpaceCount = 0
                    If objOUT.objFilePropObjArray IsNot Nothing AndAlso objOUT.objFilePropObjArray.Length > -1 Then
                        For i = 0 To objOUT.objFilePropObjArray.Length - 1
                            If Split2ArrayWithDashSpaces(objOUT.objFilePropObjArray(i).strWorkingFileName) Then
                                intSpaceCount += 1
                            Else
                                intNoSpaceCount += 1
                            End If
                        Next
                        For i = 0 To objOUT.objFilePropObjArray.Length - 1
                            If intSpaceCount >= intNoSpaceCount Then
                                objOUT.objFilePropObjArray(i).blnUseSpaceDelimeter = True
                            End If
                        Next
                    End If
                End If
            End If

            intFile = 0
            ' The progress bar and status strip of frmMain are updated from here, so this runs
            ' where that form's controls may be touched.
            My.Forms.frmMain.prgPER.Visible = True

            If objOUT.objFilePropObjArray IsNot Nothing Then
                For intFile = 0 To objOUT.objFilePropObjArray.Length - 1
                    ' The base name is every dot-separated piece but the last, joined again with
                    ' dots, so "01. Song.mp3" gives "01. Song".
                    arrDot = objOUT.objFilePropObjArray(intFile).strWorkingFileName.Split(".")
                    objOUT.objFilePropObjArray(intFile).blnTrackFound = False
                    objOUT.objFilePropObjArray(intFile).blnArtistFound = False
                    objOUT.objFilePropObjArray(intFile).blnTitleFound = False

                    strName = ""
                    For i = 0 To arrDot.Length - 2
                        strName = strName & arrDot(i) & "."
                    Next
                    strName = strName.Substring(0, strName.Length - 1)

' Parsing returns here after a part turned empty under the general rules: that part's text has
' been removed from strName, so the next split yields fewer parts.
RETRY_SPLIT:
                    If objOUT.objFilePropObjArray(intFile).blnUseSpaceDelimeter Then
                        arrParts = Split2Array(strName, " - ")
                    Else
                        arrParts = Split2Array(strName, "-")
                    End If

                    ' Split2Array gives Nothing when the delimiter is absent, so the whole base
                    ' name becomes the single part; blank parts from doubled delimiters are
                    ' removed.
                    If arrParts Is Nothing Then
                        ReDim arrParts(0)
                        arrParts(0) = strName
                    Else
                        intCount = 0
                        arrEmpty = Nothing
                        For intPart = 0 To arrParts.GetUpperBound(0)
                            If arrParts(intPart).Trim = "" Then
                                If intCount = 0 Then
                                    ReDim arrEmpty(0)
                                Else
                                    ReDim Preserve arrEmpty(intCount)
                                End If
                                arrEmpty(arrEmpty.GetUpperBound(0)) = intPart
                                intCount += 1
                            End If
                        Next
                        If arrEmpty IsNot Nothing Then
                            arrParts = ProcessDeleteItemInArray(arrParts, arrEmpty)
                        End If
                    End If

                    ' Assigning Nothing resets each result to blnERROR False with strOutput
                    ' Nothing, which DONE_SPLIT reads as a piece not parsed and answers with the
                    ' tag when allowed.
                    objTrack = Nothing
                    objTitle = Nothing
                    objArtist = Nothing

                    ' Tag mode skips the name entirely: arrParts is cleared, so the check below
                    ' jumps straight to DONE_SPLIT. The tag's artist, when present, is paired with
                    ' the tag's title as in the one-part case; without one only the title is
                    ' parsed.
                    If objOPT.blnReadID3instead Then
                        arrParts = Nothing
                        objID3Ret = objID3.Read(objOUT.objFilePropObjArray(intFile).strDirectoryPath)
                        objOUT.objFilePropObjArray(intFile).strBitRate = CStr(objID3.UltraID3.FirstMPEGFrameInfo.Bitrate) & " kbps"
                        ' The tag's track number, when present, passes the same ProcessTrack test
                        ' as a name part.
                        If objID3.TrackNum.HasValue Then
                            objTrack = ProcessTrack(CStr(objID3.TrackNum), objOPT.blnTrackAutoDetect)
                        End If

                        strArtistNameIfEmpty = ""
                        If Not objID3Ret.blnERROR AndAlso objID3.Artist <> "" Then
                            strArtistNameIfEmpty = objID3.Artist
                        End If

                        If strArtistNameIfEmpty = "" Then
                            strTemp = objID3.Title
                            If strTemp <> "" Then
                                objTitle = ProcessTitle(strTemp, objOPT.blnParenthesesContentIsArtist)
                            End If
                        Else
                            strTemp = objID3.Title
                            If strTemp Is Nothing Then
                                strTemp = ""
                            End If
                            ' Without reversal a featuring marker in the tag title is moved onto
                            ' the artist: artist "A" with title "Song (feat. X)" gives
                            ' ProcessArtist "A feat. X" and ProcessTitle "Song". Reversed, the tag
                            ' artist is parsed as the title and the tag title as the artist.
                            If Not objOPT.blnReverseArtistTitle Then
                                If objOPT.blnMoveFeatToArtist Then
                                    blnFeat = ProcessStrContainsFeatInfo(strTemp)
                                    If blnFeat Then
                                        arrFeat = ProcessFeatInTitle(strTemp)
                                        strTemp = arrFeat(0)
                                        objArtist = ProcessArtist(strArtistNameIfEmpty & arrFeat(1))
                                    Else
                                        objArtist = ProcessArtist(strArtistNameIfEmpty)
                                    End If
                                Else
                                    objArtist = ProcessArtist(strArtistNameIfEmpty)
                                End If
                                objTitle = ProcessTitle(strTemp, objOPT.blnParenthesesContentIsArtist)
                            Else
                                blnFeat = ProcessStrContainsFeatInfo(strArtistNameIfEmpty)
                                If blnFeat Then
                                    arrFeat = ProcessFeatInTitle(strArtistNameIfEmpty)
                                    objTitle = ProcessTitle(arrFeat(0), objOPT.blnParenthesesContentIsArtist)
                                    objArtist = ProcessArtist(strTemp & arrFeat(1))
                                Else
                                    objTitle = ProcessTitle(strArtistNameIfEmpty, objOPT.blnParenthesesContentIsArtist)
                                    objArtist = ProcessArtist(strTemp)
                                End If
                            End If
                        End If
                        objID3Ret = Nothing
                    End If

                    If arrParts Is Nothing Then GoTo DONE_SPLIT

                    ' With blnReadMisID3 the tag is read as well, to fill in whatever the name
                    ' does not give.
                    If blnReadMisID3 Then
                        objID3Ret = objID3.Read(objOUT.objFilePropObjArray(intFile).strDirectoryPath)
                        objOUT.objFilePropObjArray(intFile).strBitRate = CStr(objID3.UltraID3.FirstMPEGFrameInfo.Bitrate) & " kbps"
                    End If

                    ' One part: the number is looked for in the whole name. With extended search,
                    ' "05 Song" gives track "05" and remains "Song", which continue as two parts;
                    ' otherwise the track's digits are removed and the text is parsed as the
                    ' title, paired with the fallback artist when there is one.
                    If arrParts.Length = 1 Then
                        strTemp = arrParts(arrParts.Length - 1)
                        objTrack = ProcessTrack(strTemp, objOPT.blnTrackAutoDetect)
                        If Not objTrack.blnERROR Then
                            strTemp = strTemp.Replace(objTrack.strOutput, "")
                        End If

                        ' Only a non-empty remains takes this jump, and only the extended search
                        ' produces one.
                        If objTrack.strOutputRemains <> "" Then
                            ReDim Preserve arrParts(1)
                            arrParts(0) = objTrack.strOutput
                            arrParts(1) = objTrack.strOutputRemains
                            GoTo PROCESS_TWO
                        End If

                        ' A tag artist read without error replaces the fallback artist.
                        If blnReadMisID3 AndAlso Not objID3Ret.blnERROR AndAlso objID3.Artist <> "" Then
                            strArtistNameIfEmpty = objID3.Artist
                        End If

                        ' With no artist from the caller or the tag, the text is only a title.
                        If strArtistNameIfEmpty = "" Then
                            objTitle = ProcessTitle(strTemp, objOPT.blnParenthesesContentIsArtist)
                            GoTo DONE_SPLIT
                        End If

                        If Not objOPT.blnReverseArtistTitle Then
                            If objOPT.blnMoveFeatToArtist Then
                                blnFeat = ProcessStrContainsFeatInfo(strTemp)
                                If blnFeat Then
                                    arrFeat = ProcessFeatInTitle(strTemp)
                                    strTemp = arrFeat(0)
                                    objArtist = ProcessArtist(strArtistNameIfEmpty & arrFeat(1))
                                Else
                                    objArtist = ProcessArtist(strArtistNameIfEmpty)
                                End If
                            Else
                                objArtist = ProcessArtist(strArtistNameIfEmpty)
                            End If
                            objTitle = ProcessTitle(strTemp, objOPT.blnParenthesesContentIsArtist)
                        Else
                            blnFeat = ProcessStrContainsFeatInfo(strArtistNameIfEmpty)
                            If blnFeat Then
                                arrFeat = ProcessFeatInTitle(strArtistNameIfEmpty)
                                objTitle = ProcessTitle(arrFeat(0), objOPT.blnParenthesesContentIsArtist)
                                objArtist = ProcessArtist(strTemp & arrFeat(1))
                            Else
                                objTitle = ProcessTitle(strArtistNameIfEmpty, objOPT.blnParenthesesContentIsArtist)
                                objArtist = ProcessArtist(strTemp)
                            End If
                        End If
                        GoTo DONE_SPLIT
                    End If

                    If arrParts.Length <> 2 Then GoTo CHECK_THREE

' Two parts: the track is looked for in part 0, then part 1, and intTrackPos records which held
' it, or -1.
PROCESS_TWO:
                    objTrack = ProcessTrack(arrParts(0), objOPT.blnTrackAutoDetect)
                    If objTrack.blnERROR Then
                        objTrack = ProcessTrack(arrParts(1), objOPT.blnTrackAutoDetect)
                        If objTrack.blnERROR Then
                            intTrackPos = -1
                        Else
                            intTrackPos = 1
                        End If
                    Else
                        intTrackPos = 0
                    End If

                    ' A track part that was all number leaves no remains; with a fallback artist
                    ' the parts are rebuilt as track, artist, other part and handled as three.
                    If objTrack.strOutputRemains = "" Then
                        If blnReadMisID3 AndAlso intTrackPos <> -1 AndAlso Not objID3Ret.blnERROR AndAlso objID3.Artist <> "" Then
                            strArtistNameIfEmpty = objID3.Artist
                        End If
                        If strArtistNameIfEmpty <> "" Then
                            If intTrackPos <> -1 Then
                                ReDim Preserve arrParts(2)
                                If intTrackPos = 0 Then
                                    arrParts(2) = arrParts(1)
                                ElseIf intTrackPos = 1 Then
                                    arrParts(2) = arrParts(0)
                                End If
                                arrParts(0) = objTrack.strOutput
                                arrParts(1) = strArtistNameIfEmpty
                                GoTo PROCESS_THREE
                            End If
                        End If
                    Else
                        ' With extended search a track part with text left over is split in two:
                        ' "05 Artist - Song" and "Artist - 05 Song" both become "05", "Artist",
                        ' "Song" before the three-part handling.
                        ReDim Preserve arrParts(2)
                        If intTrackPos = 0 Then
                            arrParts(2) = arrParts(1)
                            arrParts(1) = objTrack.strOutputRemains
                        ElseIf intTrackPos = 1 Then
                            arrParts(1) = arrParts(0)
                            arrParts(2) = objTrack.strOutputRemains
                        End If
                        arrParts(0) = objTrack.strOutput
                        GoTo PROCESS_THREE
                    End If

                    ' Track plus one text part and no artist: the text is the title, or the artist
                    ' when reversed.
                    If intTrackPos = 0 Then
                        If Not objOPT.blnReverseArtistTitle Then
                            objTitle = ProcessTitle(arrParts(1), objOPT.blnParenthesesContentIsArtist)
                            If objTitle.blnERROR AndAlso objTitle.intErrorNum = 1 Then
                                strName = strName.Replace(arrParts(1), "")
                                GoTo RETRY_SPLIT
                            End If
                            GoTo DONE_SPLIT
                        End If
                        objArtist = ProcessArtist(arrParts(1))
                        If objArtist.blnERROR AndAlso objArtist.intErrorNum = 1 Then
                            strName = strName.Replace(arrParts(1), "")
                            GoTo RETRY_SPLIT
                        End If
                        GoTo DONE_SPLIT
                    End If

                    If intTrackPos = 1 Then
                        If Not objOPT.blnReverseArtistTitle Then
                            objTitle = ProcessTitle(arrParts(0), objOPT.blnParenthesesContentIsArtist)
                            If objTitle.blnERROR AndAlso objTitle.intErrorNum = 1 Then
                                strName = strName.Replace(arrParts(0), "")
                                GoTo RETRY_SPLIT
                            End If
                            GoTo DONE_SPLIT
                        End If
                        objArtist = ProcessArtist(arrParts(0))
                        If objArtist.blnERROR AndAlso objArtist.intErrorNum = 1 Then
                            strName = strName.Replace(arrParts(0), "")
                            GoTo RETRY_SPLIT
                        End If
                        GoTo DONE_SPLIT
                    End If

                    If intTrackPos <> -1 Then GoTo DONE_SPLIT

                    ' No track: "Artist - Song" reads part 0 as artist and part 1 as title, and
                    ' reversal swaps them. With blnMoveFeatToArtist a marker in the title part is
                    ' first moved to the end of the artist part.
                    If Not objOPT.blnReverseArtistTitle Then
                        If objOPT.blnMoveFeatToArtist Then
                            blnFeat = ProcessStrContainsFeatInfo(arrParts(1))
                            If blnFeat Then
                                arrFeat = ProcessFeatInTitle(arrParts(1))
                                arrParts(1) = arrFeat(0)
                                arrParts(0) = arrParts(0) & arrFeat(1)
                            Else
                                objTitle = ProcessTitle(arrParts(1), objOPT.blnParenthesesContentIsArtist)
                                If objTitle.blnERROR AndAlso objTitle.intErrorNum = 1 Then
                                    strName = strName.Replace(arrParts(1), "")
                                    GoTo RETRY_SPLIT
                                End If
                                objArtist = ProcessArtist(arrParts(0))
                                If objArtist.blnERROR AndAlso objArtist.intErrorNum = 1 Then
                                    If arrParts(0) Is Nothing Then GoTo RETRY_SPLIT
                                    strName = strName.Replace(arrParts(0), "")
                                    GoTo RETRY_SPLIT
                                End If
                            End If
                        End If
                        objTitle = ProcessTitle(arrParts(1), objOPT.blnParenthesesContentIsArtist)
                        If objTitle.blnERROR AndAlso objTitle.intErrorNum = 1 Then
                            strName = strName.Replace(arrParts(1), "")
                            GoTo RETRY_SPLIT
                        End If
                        objArtist = ProcessArtist(arrParts(0))
                        If objArtist.blnERROR Then
                            If objArtist.intErrorNum = 1 Then
                                strName = strName.Replace(arrParts(0), "")
                                GoTo RETRY_SPLIT
                            End If
                        End If
                    ElseIf objOPT.blnMoveFeatToArtist Then
                        blnFeat = ProcessStrContainsFeatInfo(arrParts(0))
                        If blnFeat Then
                            arrFeat = ProcessFeatInTitle(arrParts(0))
                            arrParts(0) = arrFeat(0)
                            arrParts(1) = arrParts(1) & arrFeat(1)
                        Else
                            objTitle = ProcessTitle(arrParts(0), objOPT.blnParenthesesContentIsArtist)
                            If objTitle.blnERROR AndAlso objTitle.intErrorNum = 1 Then
                                strName = strName.Replace(arrParts(0), "")
                                GoTo RETRY_SPLIT
                            End If
                            objArtist = ProcessArtist(arrParts(1))
                            If objArtist.blnERROR AndAlso objArtist.intErrorNum = 1 Then
                                strName = strName.Replace(arrParts(1), "")
                                GoTo RETRY_SPLIT
                            End If
                        End If
                    Else
                        objTitle = ProcessTitle(arrParts(0), objOPT.blnParenthesesContentIsArtist)
                        If objTitle.blnERROR AndAlso objTitle.intErrorNum = 1 Then
                            strName = strName.Replace(arrParts(0), "")
                            GoTo RETRY_SPLIT
                        End If
                        objArtist = ProcessArtist(arrParts(1))
                        If objArtist.blnERROR AndAlso objArtist.intErrorNum = 1 Then
                            strName = strName.Replace(arrParts(1), "")
                            GoTo RETRY_SPLIT
                        End If
                    End If
                    GoTo DONE_SPLIT

CHECK_THREE:
                    If arrParts.Length <> 3 Then GoTo CHECK_MORE

' Three parts: the first that parses as a track sets intTrackPos. Without reversal the layouts are
' track-artist-title, artist-track-title and artist-title-track; reversal swaps the artist and
' title positions in each.
PROCESS_THREE:
                    objTrack = ProcessTrack(arrParts(0), objOPT.blnTrackAutoDetect)
                    If objTrack.blnERROR Then
                        objTrack = ProcessTrack(arrParts(1), objOPT.blnTrackAutoDetect)
                        If objTrack.blnERROR Then
                            objTrack = ProcessTrack(arrParts(2), objOPT.blnTrackAutoDetect)
                            If objTrack.blnERROR Then
                                ' No part is a track: parts 1 and 2 are joined again with the
                                ' delimiter and the name is handled as two parts, so "Artist -
                                ' Song - Live" becomes "Artist" and "Song - Live".
                                If arrParts(2).Trim = "" Then
                                    strJoin = arrParts(1)
                                ElseIf objOPT.blnSplitDashSpaces Then
                                    strJoin = arrParts(1) & " - " & arrParts(2)
                                ElseIf objOPT.blnSplitDashNoSpaces Then
                                    strJoin = arrParts(1) & "-" & arrParts(2)
                                ElseIf objOUT.objFilePropObjArray(intFile).blnUseSpaceDelimeter Then
                                    strJoin = arrParts(1) & " - " & arrParts(2)
                                Else
                                    strJoin = arrParts(1) & "-" & arrParts(2)
                                End If
                                ReDim arrNew(1)
                                arrNew(0) = arrParts(0)
                                arrNew(1) = strJoin
                                arrParts = arrNew
                                GoTo PROCESS_TWO
                            End If
                            intTrackPos = 2
                        Else
                            intTrackPos = 1
                        End If
                    Else
                        intTrackPos = 0
                    End If

                    If Not objOPT.blnReverseArtistTitle Then
                        ' Without reversal, a featuring marker in the title part is moved onto the
                        ' end of the artist part before both are parsed.
                        If objOPT.blnMoveFeatToArtist Then
                            If intTrackPos = 0 Then
                                blnFeat = ProcessStrContainsFeatInfo(arrParts(2))
                            ElseIf intTrackPos = 1 Then
                                blnFeat = ProcessStrContainsFeatInfo(arrParts(2))
                            ElseIf intTrackPos = 2 Then
                                blnFeat = ProcessStrContainsFeatInfo(arrParts(1))
                            End If
                            If blnFeat Then
                                If intTrackPos = 0 Then
                                    arrFeat = ProcessFeatInTitle(arrParts(2))
                                    arrParts(2) = arrFeat(0)
                                    arrParts(1) = arrParts(1) & arrFeat(1)
                                ElseIf intTrackPos = 1 Then
                                    arrFeat = ProcessFeatInTitle(arrParts(2))
                                    arrParts(2) = arrFeat(0)
                                    arrParts(1) = arrParts(1) & arrFeat(1)
                                ElseIf intTrackPos = 2 Then
                                    arrFeat = ProcessFeatInTitle(arrParts(1))
                                    arrParts(1) = arrFeat(0)
                                    arrParts(0) = arrParts(0) & arrFeat(1)
                                End If
                            End If
                        End If

                        If intTrackPos = 0 Then
                            objTitle = ProcessTitle(arrParts(2), objOPT.blnParenthesesContentIsArtist)
                            If objTitle.blnERROR AndAlso objTitle.intErrorNum = 1 Then
                                strName = strName.Replace(arrParts(2), "")
                                GoTo RETRY_SPLIT
                            End If
                            objArtist = ProcessArtist(arrParts(1))
                            If objArtist.blnERROR AndAlso objArtist.intErrorNum = 1 Then
                                strName = strName.Replace(arrParts(1), "")
                                GoTo RETRY_SPLIT
                            End If
                            GoTo DONE_SPLIT
                        End If

                        If intTrackPos = 1 Then
                            objTitle = ProcessTitle(arrParts(2), objOPT.blnParenthesesContentIsArtist)
                            If objTitle.blnERROR AndAlso objTitle.intErrorNum = 1 Then
                                strName = strName.Replace(arrParts(2), "")
                                GoTo RETRY_SPLIT
                            End If
                            objArtist = ProcessArtist(arrParts(0))
                            If objArtist.blnERROR AndAlso objArtist.intErrorNum = 1 Then
                                strName = strName.Replace(arrParts(0), "")
                                GoTo RETRY_SPLIT
                            End If
                            GoTo DONE_SPLIT
                        End If

                        If intTrackPos <> 2 Then GoTo DONE_SPLIT

                        objTitle = ProcessTitle(arrParts(1), objOPT.blnParenthesesContentIsArtist)
                        If objTitle.blnERROR AndAlso objTitle.intErrorNum = 1 Then
                            strName = strName.Replace(arrParts(1), "")
                            GoTo RETRY_SPLIT
                        End If
                        objArtist = ProcessArtist(arrParts(0))
                        If objArtist.blnERROR AndAlso objArtist.intErrorNum = 1 Then
                            strName = strName.Replace(arrParts(0), "")
                            GoTo RETRY_SPLIT
                        End If
                        GoTo DONE_SPLIT
                    End If

                    If objOPT.blnMoveFeatToArtist Then
                        If intTrackPos = 0 Then
                            blnFeat = ProcessStrContainsFeatInfo(arrParts(1))
                        ElseIf intTrackPos = 1 Then
                            blnFeat = ProcessStrContainsFeatInfo(arrParts(1))
                        ElseIf intTrackPos = 2 Then
                            blnFeat = ProcessStrContainsFeatInfo(arrParts(2))
                        End If
                        If blnFeat Then
                            If intTrackPos = 0 Then
                                arrFeat = ProcessFeatInTitle(arrParts(1))
                                arrParts(1) = arrFeat(0)
                                arrParts(2) = arrParts(2) & arrFeat(1)
                            ElseIf intTrackPos = 1 Then
                                arrFeat = ProcessFeatInTitle(arrParts(0))
                                arrParts(0) = arrFeat(0)
                                arrParts(2) = arrParts(2) & arrFeat(1)
                            ElseIf intTrackPos = 2 Then
                                arrFeat = ProcessFeatInTitle(arrParts(0))
                                arrParts(0) = arrFeat(0)
                                arrParts(1) = arrParts(1) & arrFeat(1)
                            End If
                        End If
                    End If

                    If intTrackPos = 0 Then
                        objTitle = ProcessTitle(arrParts(1), objOPT.blnParenthesesContentIsArtist)
                        If objTitle.blnERROR AndAlso objTitle.intErrorNum = 1 Then
                            strName = strName.Replace(arrParts(1), "")
                            GoTo RETRY_SPLIT
                        End If
                        objArtist = ProcessArtist(arrParts(2))
                        If objArtist.blnERROR Then
                            If objArtist.intErrorNum = 1 Then
                                strName = strName.Replace(arrParts(2), "")
                                GoTo RETRY_SPLIT
                            End If
                        End If
                    ElseIf intTrackPos = 1 Then
                        objTitle = ProcessTitle(arrParts(0), objOPT.blnParenthesesContentIsArtist)
                        If objTitle.blnERROR AndAlso objTitle.intErrorNum = 1 Then
                            strName = strName.Replace(arrParts(0), "")
                            GoTo RETRY_SPLIT
                        End If
                        objArtist = ProcessArtist(arrParts(2))
                        If objArtist.blnERROR Then
                            If objArtist.intErrorNum = 1 Then
                                strName = strName.Replace(arrParts(2), "")
                                GoTo RETRY_SPLIT
                            End If
                        End If
                    ElseIf intTrackPos = 2 Then
                        objTitle = ProcessTitle(arrParts(0), objOPT.blnParenthesesContentIsArtist)
                        If objTitle.blnERROR AndAlso objTitle.intErrorNum = 1 Then
                            strName = strName.Replace(arrParts(0), "")
                            GoTo RETRY_SPLIT
                        End If
                        objArtist = ProcessArtist(arrParts(1))
                        If objArtist.blnERROR AndAlso objArtist.intErrorNum = 1 Then
                            strName = strName.Replace(arrParts(1), "")
                            GoTo RETRY_SPLIT
                        End If
                    End If
                    GoTo DONE_SPLIT

' More than three parts are folded into three: the parts after the artist position, except the
' track, are joined back from the end with the file's delimiter. "05 - Artist - Song - Live" and
' "Artist - 05 - Song - Live" both give "05", "Artist", "Song - Live".
CHECK_MORE:
                    If arrParts.Length > 3 Then
                        intTrackPos = -1
                        For intPart = 0 To arrParts.GetUpperBound(0)
                            objTrack = ProcessTrack(arrParts(intPart), objOPT.blnTrackAutoDetect)
                            If Not objTrack.blnERROR Then
                                intTrackPos = intPart
                                Exit For
                            End If
                        Next

                        strJoin = ""
                        For i = 0 To arrParts.GetUpperBound(0)
                            If intTrackPos <> arrParts.GetUpperBound(0) - i AndAlso arrParts(arrParts.GetUpperBound(0) - i).Trim <> "" Then
                                If objOUT.objFilePropObjArray(intFile).blnUseSpaceDelimeter Then
                                    If strJoin = "" Then
                                        strJoin = arrParts(arrParts.GetUpperBound(0) - i)
                                    Else
                                        strJoin = arrParts(arrParts.GetUpperBound(0) - i) & " - " & strJoin
                                    End If
                                ElseIf strJoin = "" Then
                                    strJoin = arrParts(arrParts.GetUpperBound(0) - i)
                                Else
                                    strJoin = arrParts(arrParts.GetUpperBound(0) - i) & "-" & strJoin
                                End If
                            End If
                            If intTrackPos = 0 Then
                                If arrParts.GetUpperBound(0) - i = 2 Then Exit For
                            ElseIf arrParts.GetUpperBound(0) - i = 1 Then
                                Exit For
                            End If
                        Next

                        ReDim arrNew(2)
                        If intTrackPos > 0 Then
                            arrNew(0) = objTrack.strOutput
                            If intTrackPos = 0 Then
                                arrNew(1) = arrParts(1)
                                arrNew(2) = strJoin
                            Else
                                arrNew(0) = objTrack.strOutput
                                arrNew(1) = arrParts(0)
                                arrNew(2) = strJoin
                            End If
                        Else
                            arrNew(0) = arrParts(0)
                            arrNew(1) = arrParts(1)
                            arrNew(2) = strJoin
                        End If
                        ' The rebuilt parts go through the three-part handling, which finds the
                        ' track again.
                        arrParts = arrNew
                        GoTo PROCESS_THREE
                    End If

' Each value is chosen in the same order: a value the user edited wins, then a parsed value; a
' piece left unparsed, or a parse error, falls back to the tag when blnReadMisID3 read it;
' otherwise the found flag is False, and after a parse error the value field holds its message.
DONE_SPLIT:
                    'TRACK
                    If objOUT.objFilePropObjArray(intFile).blnTrackEdited Then
                        objOUT.objFilePropObjArray(intFile).blnTrackFound = True
                        objOUT.objFilePropObjArray(intFile).strTrack = objOUT.objFilePropObjArray(intFile).strTrackEdited
                    ElseIf Not objTrack.blnERROR Then
                        If objTrack.strOutput Is Nothing Then
                            If blnReadMisID3 Then
                                If Not objID3Ret.blnERROR Then
                                    If objID3.TrackNum.HasValue Then
                                        objOUT.objFilePropObjArray(intFile).blnTrackFound = True
                                        objOUT.objFilePropObjArray(intFile).strTrack = CStr(objID3.TrackNum)
                                    End If
                                Else
                                    objOUT.objFilePropObjArray(intFile).blnTrackFound = False
                                End If
                            Else
                                objOUT.objFilePropObjArray(intFile).blnTrackFound = False
                            End If
                        Else
                            objOUT.objFilePropObjArray(intFile).blnTrackFound = True
                            objOUT.objFilePropObjArray(intFile).strTrack = objTrack.strOutput
                        End If
                    ElseIf blnReadMisID3 Then
                        If Not objID3Ret.blnERROR Then
                            If objID3.TrackNum.HasValue Then
                                objOUT.objFilePropObjArray(intFile).blnTrackFound = True
                                objOUT.objFilePropObjArray(intFile).strTrack = CStr(objID3.TrackNum)
                            End If
                        Else
                            objOUT.objFilePropObjArray(intFile).blnTrackFound = False
                            objOUT.objFilePropObjArray(intFile).strTrack = objTrack.strErrorMessage
                        End If
                    Else
                        objOUT.objFilePropObjArray(intFile).blnTrackFound = False
                        objOUT.objFilePropObjArray(intFile).strTrack = objTrack.strErrorMessage
                    End If

                    'TITLE
                    If objOUT.objFilePropObjArray(intFile).blnTitleEdited Then
                        objOUT.objFilePropObjArray(intFile).blnTitleFound = True
                        objOUT.objFilePropObjArray(intFile).strTitle = objOUT.objFilePropObjArray(intFile).strTitleEdited
                    ElseIf Not objTitle.blnERROR Then
                        If objTitle.strOutput Is Nothing Then
                            If blnReadMisID3 Then
                                If Not objID3Ret.blnERROR Then
                                    If objID3.Title IsNot Nothing Then
                                        objOUT.objFilePropObjArray(intFile).blnTitleFound = True
                                        objOUT.objFilePropObjArray(intFile).strTitle = objID3.Title
                                    End If
                                Else
                                    objOUT.objFilePropObjArray(intFile).blnTitleFound = False
                                End If
                            Else
                                objOUT.objFilePropObjArray(intFile).blnTitleFound = False
                            End If
                        Else
                            objOUT.objFilePropObjArray(intFile).blnTitleFound = True
                            objOUT.objFilePropObjArray(intFile).strTitle = objTitle.strOutput
                        End If
                    ElseIf blnReadMisID3 Then
                        If Not objID3Ret.blnERROR Then
                            If objID3.Title IsNot Nothing Then
                                objOUT.objFilePropObjArray(intFile).blnTitleFound = True
                                objOUT.objFilePropObjArray(intFile).strTitle = objID3.Title
                            End If
                        Else
                            objOUT.objFilePropObjArray(intFile).blnTitleFound = False
                            objOUT.objFilePropObjArray(intFile).strTitle = objTitle.strErrorMessage
                        End If
                    Else
                        objOUT.objFilePropObjArray(intFile).blnTitleFound = False
                        objOUT.objFilePropObjArray(intFile).strTitle = objTitle.strErrorMessage
                    End If

                    'ARTIST
                    If objOUT.objFilePropObjArray(intFile).blnArtistEdited Then
                        objOUT.objFilePropObjArray(intFile).blnArtistFound = True
                        objOUT.objFilePropObjArray(intFile).strArtist = objOUT.objFilePropObjArray(intFile).strArtistEdited
                    ElseIf Not objArtist.blnERROR Then
                        If objArtist.strOutput Is Nothing Then
                            If blnReadMisID3 Then
                                If Not objID3Ret.blnERROR Then
                                    If objID3.Artist IsNot Nothing Then
                                        objOUT.objFilePropObjArray(intFile).blnArtistFound = True
                                        objOUT.objFilePropObjArray(intFile).strArtist = objID3.Artist
                                    End If
                                Else
                                    objOUT.objFilePropObjArray(intFile).blnArtistFound = False
                                End If
                            Else
                                objOUT.objFilePropObjArray(intFile).blnArtistFound = False
                            End If
                        Else
                            objOUT.objFilePropObjArray(intFile).blnArtistFound = True
                            objOUT.objFilePropObjArray(intFile).strArtist = objArtist.strOutput
                        End If
                    ElseIf blnReadMisID3 Then
                        If Not objID3Ret.blnERROR Then
                            If objID3.Artist IsNot Nothing Then
                                objOUT.objFilePropObjArray(intFile).blnArtistFound = True
                                objOUT.objFilePropObjArray(intFile).strArtist = objID3.Artist
                            End If
                        Else
                            objOUT.objFilePropObjArray(intFile).blnArtistFound = False
                            objOUT.objFilePropObjArray(intFile).strArtist = objArtist.strErrorMessage
                        End If
                    Else
                        objOUT.objFilePropObjArray(intFile).blnArtistFound = False
                        objOUT.objFilePropObjArray(intFile).strArtist = objArtist.strErrorMessage
                    End If

                    objTrack = Nothing
                    objTitle = Nothing
                    objArtist = Nothing
                    arrParts = Nothing

                    objOUT.objFilePropObjArray(intFile).strOutputFileName = objOUT.objFilePropObjArray(intFile).strWorkingFileName

                    ' The bar shows the share of files before this one, minus one: with four files
                    ' it reads 0, 24, 49 and 74.
                    My.Forms.frmMain.prgPER.Value = CInt(intFile / objOUT.objFilePropObjArray.Length * 100)
                    If My.Forms.frmMain.prgPER.Value > 0 Then
                        My.Forms.frmMain.prgPER.Value = My.Forms.frmMain.prgPER.Value - 1
                    End If
                    ' Refresh repaints the status strip at once, since the loop keeps the form
                    ' from repainting on its own until it ends.
                    My.Forms.frmMain.stsMAIN.Refresh()
                Next

                ' The tag reader is released after the last file.
                objID3Ret = Nothing
                objID3 = Nothing
            End If

            My.Forms.frmMain.prgPER.Visible = False
        Catch ex As Exception
            ' On an exception the bar is hidden and the list is returned as far as it was built.
            My.Forms.frmMain.prgPER.Visible = False
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return objOUT
    End Function
    ''' <summary>
    ''' Splits on a whole delimiter string and keeps empty pieces: "a--b" on "-" gives "a", "", "b".
    ''' It returns Nothing, not a one-element array, when the delimiter does not occur, which
    ''' callers test for.
    ''' </summary>
    Public Function Split2Array(ByVal strInputString As String, ByVal strDelimeter As String) As System.Array
        Dim arrOUT() As String
        Dim intCount As Integer = 0
        Dim intPos As Integer
        Dim strRemain As String = strInputString
        arrOUT = Nothing

        Try
            Do
                intPos = strRemain.IndexOf(strDelimeter)
                If intPos <= -1 Then Exit Do

                If intCount = 0 Then
                    ReDim arrOUT(0)
                Else
                    ReDim Preserve arrOUT(intCount)
                End If
                arrOUT(arrOUT.GetUpperBound(0)) = strRemain.Substring(0, intPos)
                ' The delimiter's full length is removed with each piece, so a multi-character
                ' delimiter such as " - " leaves nothing of itself behind.
                strRemain = strRemain.Remove(0, intPos + strDelimeter.Length)
                intCount += 1
            Loop

            ' The text after the last delimiter becomes the final piece, possibly empty.
            If arrOUT IsNot Nothing Then
                ReDim Preserve arrOUT(intCount)
                arrOUT(arrOUT.GetUpperBound(0)) = strRemain
            End If

            Return arrOUT
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return strInputString.ToArray
        End Try
    End Function
    ''' <summary>
    ''' True exactly when the name contains " - ": a string with " - " always contains "-" too, so
    ''' the second test passes whenever the first does. ProcessDir uses it to vote on the delimiter.
    ''' </summary>
    Public Function Split2ArrayWithDashSpaces(ByVal strInputString As String) As Boolean
        Dim arrDash(), arrDashSpaces() As String
        Dim intDash, intDashSpaces As Integer

        Try
            arrDash = Split2Array(strInputString, "-")
            arrDashSpaces = Split2Array(strInputString, " - ")
            intDash = 0
            intDashSpaces = 0

            If arrDash IsNot Nothing Then
                intDash = arrDash.GetUpperBound(0)
            End If
            If arrDashSpaces IsNot Nothing Then
                intDashSpaces = arrDashSpaces.GetUpperBound(0)
            End If

            If intDashSpaces > 0 Then
                If intDash > 0 Then
                    Return True
                End If
                Return False
            End If

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Finds the year in a folder name with the same digit-run scan as ProcessTrack. A single run
    ''' is returned whatever its length; among several, the last run of exactly four digits wins,
    ''' and with none of four digits the first run: "Album 10 (1999)" gives "1999" and "Album 10 20"
    ''' gives "10". A name with no run of two digits is an error.
    ''' </summary>
    Public Function ProcessAlbumName_FindYear(ByVal strInputString As String) As strucOutputTRACKNUM
        Dim arrNumbers() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        Dim arrGroups() As String
        Dim blnInGroup As Boolean
        Dim intDigit, intFind, intYearIdx, intLast As Integer
        Dim arrPos() As Integer
        Dim intCount As Integer
        Dim objOUT As strucOutputTRACKNUM = Nothing
        Dim intChar As Integer

        Try
            objOUT.blnERROR = True
            intCount = 0
            arrPos = Nothing
            arrGroups = Nothing

            For intChar = 0 To strInputString.Length - 1
                intFind = Array.IndexOf(arrNumbers, strInputString.Substring(intChar, 1))
                If intFind > -1 Then
                    If intCount = 0 Then
                        ReDim arrPos(0)
                    Else
                        ReDim Preserve arrPos(intCount)
                    End If
                    arrPos(arrPos.GetUpperBound(0)) = intChar
                    intCount += 1
                End If
            Next

            intLast = -1
            blnInGroup = False
            If arrPos IsNot Nothing Then
                For intDigit = 0 To arrPos.GetUpperBound(0)
                    If intDigit + 1 <= arrPos.GetUpperBound(0) Then
                        If arrPos(intDigit) + 1 = arrPos(intDigit + 1) Then
                            If Not objOUT.blnERROR Then
                                If arrPos(intDigit) - 1 = intLast Then
                                    intLast = arrPos(intDigit)
                                    arrGroups(arrGroups.GetUpperBound(0)) &= strInputString.Substring(intLast, 1)
                                ElseIf Not blnInGroup Then
                                    ReDim Preserve arrGroups(arrGroups.GetUpperBound(0) + 1)
                                    arrGroups(arrGroups.GetUpperBound(0)) = strInputString.Substring(arrPos(intDigit), 1)
                                    blnInGroup = True
                                Else
                                    arrGroups(arrGroups.GetUpperBound(0)) &= strInputString.Substring(arrPos(intDigit), 1)
                                End If
                            Else
                                intLast = arrPos(intDigit)
                                If blnInGroup Then
                                    arrGroups(arrGroups.GetUpperBound(0)) &= strInputString.Substring(intLast, 1)
                                Else
                                    If arrGroups Is Nothing Then
                                        ReDim arrGroups(0)
                                    Else
                                        ReDim Preserve arrGroups(arrGroups.GetUpperBound(0) + 1)
                                    End If
                                    arrGroups(arrGroups.GetUpperBound(0)) = strInputString.Substring(intLast, 1)
                                End If
                                objOUT.blnERROR = False
                                blnInGroup = True
                            End If
                        ElseIf intDigit > 0 AndAlso arrPos(intDigit) - 1 = arrPos(intDigit - 1) Then
                            If blnInGroup Then
                                arrGroups(arrGroups.GetUpperBound(0)) &= strInputString.Substring(arrPos(intDigit), 1)
                                blnInGroup = False
                            Else
                                intLast = arrPos(intDigit)
                            End If
                        End If
                    ElseIf intDigit = arrPos.GetUpperBound(0) AndAlso Not objOUT.blnERROR Then
                        If arrPos(intDigit) - 1 = intLast Then
                            intLast = arrPos(intDigit)
                            arrGroups(arrGroups.GetUpperBound(0)) &= strInputString.Substring(intLast, 1)
                        ElseIf blnInGroup Then
                            arrGroups(arrGroups.GetUpperBound(0)) &= strInputString.Substring(arrPos(intDigit), 1)
                        End If
                    End If
                Next
            End If

            If arrGroups Is Nothing Then
                objOUT.blnERROR = True
                Return objOUT
            End If

            If arrGroups.Count = 1 Then
                objOUT.blnERROR = False
                objOUT.strTrackNumber = arrGroups(0)
            ElseIf arrGroups.Count > 1 Then
                intYearIdx = -1
                For intCount = 0 To arrGroups.GetUpperBound(0)
                    If arrGroups(intCount).Length <> 4 Then
                        If intYearIdx = -1 Then
                            intYearIdx = intCount
                        End If
                    Else
                        intYearIdx = intCount
                    End If
                Next
                If intYearIdx <> -1 Then
                    objOUT.strTrackNumber = arrGroups(intYearIdx)
                Else
                    objOUT.blnERROR = True
                End If
            End If
        Catch ex As Exception
            objOUT.strErrorMessage = ex.Message
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return objOUT
    End Function
    ''' <summary>
    ''' Reads the last folder of strucGnOptObj.strAlbumPath and splits it into year, artist and
    ''' title, writing them back into strucGnOptObj. The rest is split on "-": one piece is the
    ''' title, two are artist and title, and with more the first is the artist and the others,
    ''' rejoined with "-", the title. "Artist - Album (1999)" gives artist "Artist", title "Album"
    ''' and year "1999".
    ''' </summary>
    Public Function ProcessAlbumName() As Boolean
        Dim arrParts(), arrPath() As String
        Dim i As Integer
        Dim strAlbum As String
        Dim objYear As strucOutputTRACKNUM = Nothing
        Dim strLastDir As String

        Try
            arrPath = strucGnOptObj.strAlbumPath.Split("\")
            ' A path ending in "\" leaves an empty last segment, so the one before it is used.
            If arrPath(arrPath.GetUpperBound(0)) = "" Then
                strLastDir = arrPath(arrPath.GetUpperBound(0) - 1)
            Else
                strLastDir = arrPath(arrPath.GetUpperBound(0))
            End If

            ' The year search runs on the folder name only, not on the whole path.
            objYear = ProcessAlbumName_FindYear(strLastDir)
            If Not objYear.blnERROR Then
                strucGnOptObj.strAlbumYear = objYear.strTrackNumber
                ' Replace removes every copy of the year digits, and the "()" a year in
                ' parentheses leaves behind is removed next.
                strAlbum = strLastDir.Replace(strucGnOptObj.strAlbumYear, "")
                strAlbum = strAlbum.Replace("()", "").Trim
            Else
                strAlbum = strLastDir.Trim
                strucGnOptObj.strAlbumYear = ""
            End If

            ' Underscores become spaces and a double dash a single one before splitting, so
            ' "Artist--Album" splits like "Artist-Album".
            strAlbum = strAlbum.Replace("_", " ")
            strAlbum = strAlbum.Replace("--", "-")
            arrParts = strAlbum.Split("-")

            If arrParts Is Nothing Then
                strucGnOptObj.strAlbumTitle = strAlbum
                strucGnOptObj.strAlbumArtist = ""
            ElseIf arrParts.Count = 1 Then
                strucGnOptObj.strAlbumTitle = strAlbum.Trim
                strucGnOptObj.strAlbumArtist = ""
            ElseIf arrParts.Count = 2 Then
                strucGnOptObj.strAlbumTitle = arrParts(1).Trim
                strucGnOptObj.strAlbumArtist = arrParts(0).Trim
            Else
                strucGnOptObj.strAlbumTitle = ""
                For i = 0 To arrParts.GetUpperBound(0)
                    If i = 0 Then
                        strucGnOptObj.strAlbumArtist = arrParts(0).Trim
                    ElseIf strucGnOptObj.strAlbumTitle = "" Then
                        strucGnOptObj.strAlbumTitle = arrParts(i)
                    Else
                        strucGnOptObj.strAlbumTitle = strucGnOptObj.strAlbumTitle & "-" & arrParts(i)
                    End If
                Next
                strucGnOptObj.strAlbumTitle = strucGnOptObj.strAlbumTitle.Trim
            End If

            strucGnOptObj.blnAutoAlbErr = False
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            strucGnOptObj.blnAutoAlbErr = True
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Tests whether a folder name marks a disc: the first "cd", or the first "disc" when there is
    ''' no "cd", must stand at the start or after a space or "(" and be followed by a digit or a
    ''' space. "Album (CD2)" and "disc 1" give True; "Album CD" gives False because nothing follows
    ''' the marker.
    ''' </summary>
    Public Function ProcessAlbumName_IsDirDisc(ByVal strInputString As String) As Boolean
        Dim arrNumbers() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        Dim blnRet As Boolean
        Dim intFind, intLen, intPos As Integer
        Dim strLower As String

        Try
            strLower = strInputString.ToLower
            blnRet = False
            If strLower.IndexOf("cd") > -1 Or strLower.IndexOf("disc") > -1 Then
                intPos = strLower.IndexOf("cd")
                If intPos = -1 Then
                    intPos = strLower.IndexOf("disc")
                    intLen = 4
                Else
                    intLen = 2
                End If

                ' Only the first occurrence is tested, and inside a name it needs a space or "("
                ' before it, so "abcd1", whose "cd" sits inside a word, gives False.
                If intPos > 0 Then
                    If strLower.Substring(intPos - 1, 1) = " " Or strLower.Substring(intPos - 1, 1) = "(" Then
                        If intPos = strLower.Length - 1 Then
                            blnRet = False
                        ElseIf intPos + intLen + 1 <= strLower.Length Then
                            intFind = Array.IndexOf(arrNumbers, strLower.Substring(intPos + intLen, 1))
                            If intFind = -1 Then
                                If strLower.Substring(intPos + intLen, 1) = " " Then
                                    blnRet = True
                                Else
                                    blnRet = False
                                End If
                            Else
                                blnRet = True
                            End If
                        Else
                            blnRet = False
                        End If
                    Else
                        blnRet = False
                    End If
                ElseIf intPos + intLen <= strLower.Length - 1 Then
                    intFind = Array.IndexOf(arrNumbers, strLower.Substring(intPos + intLen, 1))
                    If intFind = -1 Then
                        If strLower.Substring(intPos + intLen, 1) = " " Then
                            blnRet = True
                        Else
                            blnRet = False
                        End If
                    Else
                        blnRet = True
                    End If
                Else
                    blnRet = False
                End If
            End If

            Return blnRet
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Applies exactly the same cd or disc test as ProcessAlbumName_IsDirDisc to the given string.
    ''' </summary>
    Public Function ProcessAlbumName_IsPicFront(ByVal strInputString As String) As Boolean
        Dim arrNumbers() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        Dim blnRet As Boolean
        Dim intFind, intLen, intPos As Integer
        Dim strLower As String

        Try
            strLower = strInputString.ToLower
            blnRet = False
            If strLower.IndexOf("cd") > -1 Or strLower.IndexOf("disc") > -1 Then
                intPos = strLower.IndexOf("cd")
                If intPos = -1 Then
                    intPos = strLower.IndexOf("disc")
                    intLen = 4
                Else
                    intLen = 2
                End If

                If intPos > 0 Then
                    If strLower.Substring(intPos - 1, 1) = " " Or strLower.Substring(intPos - 1, 1) = "(" Then
                        If intPos = strLower.Length - 1 Then
                            blnRet = False
                        ElseIf intPos + intLen + 1 <= strLower.Length Then
                            intFind = Array.IndexOf(arrNumbers, strLower.Substring(intPos + intLen, 1))
                            If intFind = -1 Then
                                If strLower.Substring(intPos + intLen, 1) = " " Then
                                    blnRet = True
                                Else
                                    blnRet = False
                                End If
                            Else
                                blnRet = True
                            End If
                        Else
                            blnRet = False
                        End If
                    Else
                        blnRet = False
                    End If
                ElseIf intPos + intLen <= strLower.Length - 1 Then
                    intFind = Array.IndexOf(arrNumbers, strLower.Substring(intPos + intLen, 1))
                    If intFind = -1 Then
                        If strLower.Substring(intPos + intLen, 1) = " " Then
                            blnRet = True
                        Else
                            blnRet = False
                        End If
                    Else
                        blnRet = True
                    End If
                Else
                    blnRet = False
                End If
            End If

            Return blnRet
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Decides from a list of track numbers whether one folder holds several discs: each
    ''' three-character number not starting with "0" contributes its first digit, and two or more
    ''' distinct digits mean several discs, counted in intDiscN, so "101", "102", "201" give two.
    ''' More than 15 three-character numbers starting with "0" make the result False, and a Nothing
    ''' list leaves blnERROR True.
    ''' </summary>
    Public Function ProcessAlbumName_IsDirMultipleDiscIn1Dir(ByVal arr_strNumbers() As String) As IsDirMultipleDiscIn1Dir
        Dim blnExists As Boolean
        Dim arrDiscs() As String
        Dim blnNotMulti As Boolean
        Dim intZeroCount, i, j As Integer
        Dim objOUT As IsDirMultipleDiscIn1Dir = Nothing
        objOUT.blnERROR = True
        Dim arrNumbers() As String
        Dim strNum As String

        Try
            arrDiscs = Nothing
            arrNumbers = arr_strNumbers
            intZeroCount = 0
            blnNotMulti = False

            If arrNumbers Is Nothing Then
                Return objOUT
            End If

            For i = 0 To arrNumbers.GetUpperBound(0)
                strNum = arrNumbers(i)
                If strNum.Length = 3 Then
                    If strNum.Substring(0, 1) <> "0" Then
                        If arrDiscs Is Nothing Then
                            ReDim arrDiscs(0)
                            arrDiscs(0) = strNum.Substring(0, 1)
                            blnExists = False
                        Else
                            For j = 0 To arrDiscs.GetUpperBound(0)
                                If strNum.Substring(0, 1) = arrDiscs(j) Then
                                    blnExists = True
                                    Exit For
                                End If
                                blnExists = False
                            Next
                            If Not blnExists Then
                                ReDim Preserve arrDiscs(arrDiscs.GetUpperBound(0) + 1)
                                arrDiscs(arrDiscs.GetUpperBound(0)) = strNum.Substring(0, 1)
                            End If
                        End If
                    Else
                        intZeroCount += 1
                        If intZeroCount > 15 Then
                            blnNotMulti = True
                            Exit For
                        End If
                    End If
                End If
            Next

            If blnNotMulti Then
                objOUT.blnMultipleDiscIn1Dir = False
            ElseIf arrDiscs IsNot Nothing Then
                If arrDiscs.Length = 1 Then
                    objOUT.blnMultipleDiscIn1Dir = False
                Else
                    objOUT.intDiscN = arrDiscs.GetUpperBound(0) + 1
                    objOUT.blnMultipleDiscIn1Dir = True
                End If
            Else
                objOUT.blnMultipleDiscIn1Dir = False
                objOUT.intDiscN = 0
            End If

            objOUT.blnERROR = False
        Catch ex As Exception
            objOUT.strErrorMessage = ex.Message
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return objOUT
    End Function
    ''' <summary>
    ''' Moves the files of strFPA into one subfolder per disc: each three-character track not
    ''' starting with "0" is grouped by its first digit, the folder CD plus that digit is created
    ''' under the input path, and the file moves there under its listed name, so tracks "101",
    ''' "102", "201" put two files in CD1 and one in CD2. The scan stops at the first file with no
    ''' track.
    ''' </summary>
    Public Function ProcessSplitFilesInDirs(ByVal strInputPath As String) As Boolean
        Dim objSplit As strucSplitDir
        Dim blnFound As Boolean
        Dim intLast, i, j As Integer
        Dim strPath, strTrack As String

        Try
            objSplit = Nothing
            strPath = strInputPath.Replace("\\", "\")

            For i = 0 To strFPA.objFilePropObjArray.Count - 1
                If Not strFPA.objFilePropObjArray(i).blnTrackFound Then Exit For

                strTrack = strFPA.objFilePropObjArray(i).strTrack
                If strTrack.Length = 3 AndAlso strTrack.Substring(0, 1) <> "0" Then
                    If objSplit.arr_strSubDirs Is Nothing Then
                        ReDim objSplit.arr_strSubDirs(0)
                        ReDim objSplit.arr_strSubDirs(0).arr_strFiles_Old_FullPath(0)
                        ReDim objSplit.arr_strSubDirs(0).arr_strFiles_Old_FilenameOnly(0)
                        objSplit.arr_strSubDirs(0).strDiscNum = strTrack.Substring(0, 1)
                        objSplit.arr_strSubDirs(0).arr_strFiles_Old_FullPath(0) = strFPA.objFilePropObjArray(i).strDirectoryPath
                        objSplit.arr_strSubDirs(0).arr_strFiles_Old_FilenameOnly(0) = strFPA.objFilePropObjArray(i).strInputputFileName
                        blnFound = False
                    Else
                        For j = 0 To objSplit.arr_strSubDirs.GetUpperBound(0)
                            If strTrack.Substring(0, 1) = objSplit.arr_strSubDirs(j).strDiscNum Then
                                ReDim Preserve objSplit.arr_strSubDirs(j).arr_strFiles_Old_FullPath(objSplit.arr_strSubDirs(j).arr_strFiles_Old_FullPath.GetUpperBound(0) + 1)
                                ReDim Preserve objSplit.arr_strSubDirs(j).arr_strFiles_Old_FilenameOnly(objSplit.arr_strSubDirs(j).arr_strFiles_Old_FilenameOnly.GetUpperBound(0) + 1)
                                objSplit.arr_strSubDirs(j).arr_strFiles_Old_FullPath(objSplit.arr_strSubDirs(j).arr_strFiles_Old_FullPath.GetUpperBound(0)) = strFPA.objFilePropObjArray(i).strDirectoryPath
                                objSplit.arr_strSubDirs(j).arr_strFiles_Old_FilenameOnly(objSplit.arr_strSubDirs(j).arr_strFiles_Old_FilenameOnly.GetUpperBound(0)) = strFPA.objFilePropObjArray(i).strInputputFileName
                                blnFound = True
                                Exit For
                            End If
                            blnFound = False
                        Next
                        If Not blnFound Then
                            intLast = objSplit.arr_strSubDirs.GetUpperBound(0)
                            ReDim Preserve objSplit.arr_strSubDirs(intLast + 1)
                            ReDim objSplit.arr_strSubDirs(intLast + 1).arr_strFiles_Old_FullPath(0)
                            ReDim objSplit.arr_strSubDirs(intLast + 1).arr_strFiles_Old_FilenameOnly(0)
                            objSplit.arr_strSubDirs(intLast + 1).strDiscNum = strTrack.Substring(0, 1)
                            objSplit.arr_strSubDirs(intLast + 1).arr_strFiles_Old_FullPath(0) = strFPA.objFilePropObjArray(i).strDirectoryPath
                            objSplit.arr_strSubDirs(intLast + 1).arr_strFiles_Old_FilenameOnly(0) = strFPA.objFilePropObjArray(i).strInputputFileName
                        End If
                    End If
                End If
            Next

            ' When no track qualified, the array is still Nothing, so this loop throws and the
            ' Catch returns False.
            For i = 0 To objSplit.arr_strSubDirs.GetUpperBound(0)
                objSplit.arr_strSubDirs(i).strNewDestinationPath = strInputPath & "\CD" & objSplit.arr_strSubDirs(i).strDiscNum
                System.IO.Directory.CreateDirectory(objSplit.arr_strSubDirs(i).strNewDestinationPath)
            Next

            For i = 0 To objSplit.arr_strSubDirs.GetUpperBound(0)
                For j = 0 To objSplit.arr_strSubDirs(i).arr_strFiles_Old_FullPath.GetUpperBound(0)
                    ' File.Move throws when the target already exists; the Catch then ends the
                    ' run, and files moved so far stay in their CD folders.
                    System.IO.File.Move(objSplit.arr_strSubDirs(i).arr_strFiles_Old_FullPath(j), objSplit.arr_strSubDirs(i).strNewDestinationPath & "\" & objSplit.arr_strSubDirs(i).arr_strFiles_Old_FilenameOnly(j))
                Next
            Next

            ' The recount reads the folder itself, so any supported file left behind, including
            ' those after the first trackless entry, triggers the warning while the result stays
            ' True.
            If GetFileCountSoundFilesOnly(strInputPath) > 0 Then
                MessageBox.Show("Not all files were moved successfully, please manually move the remaining music files before proceeding with further operations.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Looks for "cd", or "disc" when there is no "cd", at the start or after a space or "(". When
    ''' found with text after it, it returns True and stores the first digits that follow the marker in
    ''' strucGnOptObj.strCurDir_DiscNO: "Album (CD2)" gives "2". strCurDir_DiscNO is cleared first
    ''' and stays "" when no digit follows, even though the result can still be True.
    ''' </summary>
    Public Function ProcessAlbumName_DirDiscNumber(ByVal strInputString As String) As Boolean
        Dim arrNumbers() As String = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
        Dim intFind, intLen, intPos, i As Integer
        Dim strNum, strLower As String

        Try
            strLower = strInputString.ToLower
            strucGnOptObj.strCurDir_DiscNO = ""

            If strLower.IndexOf("cd") > -1 Or strLower.IndexOf("disc") > -1 Then
                intPos = strLower.IndexOf("cd")
                If intPos = -1 Then
                    intPos = strLower.IndexOf("disc")
                    intLen = 4
                Else
                    intLen = 2
                End If

                If intPos > 0 Then
                    If strLower.Substring(intPos - 1, 1) = " " Or strLower.Substring(intPos - 1, 1) = "(" Then
                        If intPos = strLower.Length - 1 Then
                            Return False
                        End If
                        If intPos + intLen <= strLower.Length Then
                            strNum = ""
                            ' Digits are gathered from the marker to the end, skipping other
                            ' characters, until a space follows some digits: "cd 12 x" gives "12".
                            For i = intPos + intLen To strLower.Length - 1
                                If strLower.Substring(i, 1) = " " AndAlso strNum <> "" Then Exit For
                                intFind = Array.IndexOf(arrNumbers, strLower.Substring(i, 1))
                                If intFind <> -1 Then
                                    strNum &= strLower.Substring(i, 1)
                                End If
                            Next
                            If strNum <> "" Then
                                strucGnOptObj.strCurDir_DiscNO = strNum
                            End If
                            Return True
                        End If
                        Return False
                    End If
                    Return False
                End If

                If intPos + intLen <= strLower.Length - 1 Then
                    strNum = ""
                    For i = intPos + intLen To strLower.Length - 1
                        If strLower.Substring(i, 1) = " " AndAlso strNum <> "" Then Exit For
                        intFind = Array.IndexOf(arrNumbers, strLower.Substring(i, 1))
                        If intFind <> -1 Then
                            strNum &= strLower.Substring(i, 1)
                        End If
                    Next
                    If strNum <> "" Then
                        strucGnOptObj.strCurDir_DiscNO = strNum
                    End If
                    Return True
                End If
                Return False
            End If

            Return False
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the words that appear in only one of the two strings: first those of strString1
    ''' missing from strString2, then those of strString2 missing from strString1 that are not
    ''' already listed. "a b c" and "b c d" give "a" and "d", identical word sets give Nothing, and
    ''' comparison is case-sensitive.
    ''' </summary>
    Public Function CompareStrings(ByVal strString1 As String, ByVal strString2 As String) As String()
        Dim arrOUT() As String = Nothing
        Dim arrWords1(), arrWords2() As String
        Dim blnExists As Boolean
        Dim i, j, intFind As Integer

        Try
            ' Splitting on single spaces makes doubled spaces produce empty words, which are
            ' compared like any other word.
            arrWords1 = strString1.Split(" ")
            arrWords2 = strString2.Split(" ")

            For j = 0 To arrWords1.GetUpperBound(0)
                intFind = Array.IndexOf(arrWords2, arrWords1(j))
                If intFind = -1 Then
                    If arrOUT Is Nothing Then
                        ReDim arrOUT(0)
                    Else
                        ReDim Preserve arrOUT(arrOUT.GetUpperBound(0) + 1)
                    End If
                    arrOUT(arrOUT.GetUpperBound(0)) = arrWords1(j)
                End If
            Next

            For j = 0 To arrWords2.GetUpperBound(0)
                intFind = Array.IndexOf(arrWords1, arrWords2(j))
                If intFind = -1 Then
                    blnExists = False
                    If arrOUT IsNot Nothing Then
                        For i = 0 To arrOUT.GetUpperBound(0)
                            If arrOUT(i) = arrWords2(j) Then
                                blnExists = True
                            End If
                        Next
                    End If
                    If Not blnExists Then
                        If arrOUT Is Nothing Then
                            ReDim arrOUT(0)
                        Else
                            ReDim Preserve arrOUT(arrOUT.GetUpperBound(0) + 1)
                        End If
                        arrOUT(arrOUT.GetUpperBound(0)) = arrWords2(j)
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbNewLine & vbNewLine & "[" & ex.Source & "/" & ex.TargetSite.Name & "]", System.Reflection.MethodBase.GetCurrentMethod.DeclaringType.Name & "." & System.Reflection.MethodBase.GetCurrentMethod.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return arrOUT
    End Function
    ''' <summary>
    ''' Result of ProcessAlbumName_IsDirMultipleDiscIn1Dir; intDiscN is nonzero only when several
    ''' discs are found.
    ''' </summary>
    Public Structure IsDirMultipleDiscIn1Dir
        Dim blnERROR As Boolean
        Dim strErrorMessage As String
        Dim blnMultipleDiscIn1Dir As Boolean
        Dim intDiscN As Integer
    End Structure
End Module
