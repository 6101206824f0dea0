' Stand-in for the UltraID3Lib library, which no registry serves. It holds only the members that
' clsID3_EXT calls and hands the reading and writing of the tag and of the MPEG frame info to
' TagLibSharp.
''' <summary>
''' The first MPEG audio frame of the file read. Bitrate is 0 when the file has none.
''' </summary>
Public Class MPEGFrameInfo
    Public Bitrate As Integer
End Class

''' <summary>
''' The ID3 tag of one file. Read loads it, the properties change it in memory, Write saves it to
''' the file read.
''' </summary>
Public Class UltraID3
    Private objFile As TagLib.File
    Public FirstMPEGFrameInfo As New MPEGFrameInfo

    Public Sub Read(ByVal strPath As String)
        FirstMPEGFrameInfo = New MPEGFrameInfo
        objFile = TagLib.File.Create(strPath, "audio/mpeg", TagLib.ReadStyle.Average)
        FirstMPEGFrameInfo.Bitrate = objFile.Properties.AudioBitrate
    End Sub

    Public Sub Write()
        objFile.Save()
    End Sub

    Public Sub Clear()
        objFile.RemoveTags(TagLib.TagTypes.AllTags)
    End Sub

    ''' <summary>An empty value clears the list.</summary>
    Private Shared Function OneValue(ByVal value As String) As String()
        If value = "" Then Return New String() {}
        Return New String() {value}
    End Function

    Private ReadOnly Property Tag As TagLib.Tag
        Get
            Return objFile.GetTag(TagLib.TagTypes.Id3v2, True)
        End Get
    End Property

    Public Property Artist As String
        Get
            Return objFile.Tag.JoinedPerformers
        End Get
        Set(value As String)
            Tag.Performers = OneValue(value)
        End Set
    End Property

    Public Property Title As String
        Get
            Return objFile.Tag.Title
        End Get
        Set(value As String)
            Tag.Title = value
        End Set
    End Property

    Public Property Album As String
        Get
            Return objFile.Tag.Album
        End Get
        Set(value As String)
            Tag.Album = value
        End Set
    End Property

    Public Property AlbumArtist As String
        Get
            Return objFile.Tag.JoinedAlbumArtists
        End Get
        Set(value As String)
            Tag.AlbumArtists = OneValue(value)
        End Set
    End Property

    Public Property Genre As String
        Get
            Return objFile.Tag.JoinedGenres
        End Get
        Set(value As String)
            Tag.Genres = OneValue(value)
        End Set
    End Property

    ''' <summary>Nothing when the tag holds no year.</summary>
    Public Property Year As Nullable(Of Short)
        Get
            If objFile.Tag.Year = 0 Then Return Nothing
            Return CShort(objFile.Tag.Year)
        End Get
        Set(value As Nullable(Of Short))
            Tag.Year = If(value.HasValue, CUInt(value.Value), 0UI)
        End Set
    End Property

    ''' <summary>Nothing when the tag holds no track number.</summary>
    Public Property TrackNum As Nullable(Of Short)
        Get
            If objFile.Tag.Track = 0 Then Return Nothing
            Return CShort(objFile.Tag.Track)
        End Get
        Set(value As Nullable(Of Short))
            Tag.Track = If(value.HasValue, CUInt(value.Value), 0UI)
        End Set
    End Property

    Public Property DiscNum As Short
        Get
            Return CShort(objFile.Tag.Disc)
        End Get
        Set(value As Short)
            Tag.Disc = CUInt(value)
        End Set
    End Property

    Public Property DiscCount As Short
        Get
            Return CShort(objFile.Tag.DiscCount)
        End Get
        Set(value As Short)
            Tag.DiscCount = CUInt(value)
        End Set
    End Property
End Class
