Imports MP3_Reverse_Entropy
Imports UltraID3Lib

Namespace Global.ID3_EXT

    ''' <summary>
    ''' Reads and writes the ID3 tag of one file through UltraID3Lib. One instance may serve many
    ''' files: every Read starts from empty fields, so nothing of the previous file is left.
    ''' </summary>
    Public Class clsID3_EXT

        Public UltraID3 As New UltraID3
        Public Artist As String
        Public Title As String
        Public Album As String
        Public AlbumArtist As String
        Public Genre As String
        Public TrackNum As Nullable(Of Short)
        Private intYear As Nullable(Of Short)

        ''' <summary>
        ''' 0 means no year.
        ''' </summary>
        Public Property Year As Integer
            Get
                If intYear.HasValue Then Return intYear.Value Else Return 0
            End Get
            Set(value As Integer)
                If value > 0 Then intYear = CShort(value) Else intYear = Nothing
            End Set
        End Property

        ''' <summary>
        ''' Loads the tag of strPath into the fields. A failure is returned in blnERROR and
        ''' strErr_msg, never thrown, and leaves the fields empty.
        ''' </summary>
        Public Function Read(ByVal strPath As String) As strucRet
            Dim strucReadRet As New strucRet
            Artist = Nothing : Title = Nothing : Album = Nothing : AlbumArtist = Nothing : Genre = Nothing
            TrackNum = Nothing : intYear = Nothing
            Try
                UltraID3.Read(strPath)
                Artist = UltraID3.Artist
                Title = UltraID3.Title
                Album = UltraID3.Album
                AlbumArtist = UltraID3.AlbumArtist
                Genre = UltraID3.Genre
                TrackNum = UltraID3.TrackNum
                intYear = UltraID3.Year
            Catch ex As Exception
                strucReadRet.blnERROR = True
                strucReadRet.strErr_msg = ex.Message
            End Try
            Return strucReadRet
        End Function

        ''' <summary>
        ''' Wipes the tag of the file read, and the fields with it.
        ''' </summary>
        Public Sub Clear()
            UltraID3.Clear()
            Artist = Nothing : Title = Nothing : Album = Nothing : AlbumArtist = Nothing : Genre = Nothing
            TrackNum = Nothing : intYear = Nothing
        End Sub

        ''' <summary>
        ''' Takes the leading digits of strTrack as the track number; none, or 0, means no number.
        ''' </summary>
        Public Sub SetTrack(ByVal strTrack As String)
            Dim intTrack As Integer = CInt(Val(strTrack))
            If intTrack > 0 Then TrackNum = CShort(intTrack) Else TrackNum = Nothing
        End Sub

        ''' <summary>
        ''' Sets the disc number and disc count; (0, 0) removes them.
        ''' </summary>
        Public Sub SetDiscNum(ByVal intDisc As Short, ByVal intDiscCount As Short)
            UltraID3.DiscNum = intDisc
            UltraID3.DiscCount = intDiscCount
        End Sub

        ''' <summary>
        ''' Saves the fields into the tag of the file read.
        ''' </summary>
        Public Sub Write()
            UltraID3.Artist = Artist
            UltraID3.Title = Title
            UltraID3.Album = Album
            UltraID3.AlbumArtist = AlbumArtist
            UltraID3.Genre = Genre
            UltraID3.TrackNum = TrackNum
            UltraID3.Year = intYear
            UltraID3.Write()
        End Sub

    End Class

End Namespace
