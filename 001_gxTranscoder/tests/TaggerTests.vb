Imports System.IO
Imports Xunit

Public Class TaggerTests
    ''' <summary>
    ''' Copies a fixture to a GUID-named temp file with the same extension, so writing tags never
    ''' alters the shared data files.
    ''' </summary>
    Private Shared Function Copy(ByVal name As String) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & Path.GetExtension(name))
        IO.File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name), file)
        Return file
    End Function

    <Theory>
    <InlineData("tone.mp3")>
    <InlineData("tone.flac")>
    Public Sub ReadTagGivesBackWhatWriteTagStored(ByVal name As String)
        ' Track and year go in as digit strings and the round trip expects them back unchanged,
        ' for both MP3 and FLAC.
        Dim t As New cTagger With {.mFile = Copy(name), .mTitle = "Title", .mArtist = "Artist", .mAlbum = "Album",
            .mTrack = "3", .mYear = "1999", .mGenre = "Rock", .mComment = "Comment"}
        Assert.True(t.writeTag())
        Dim r As New cTagger With {.mFile = t.mFile}
        Assert.True(r.readTag())
        Assert.Equal(New String() {"Title", "Artist", "Album", "3", "1999", "Rock", "Comment"},
                     New String() {r.mTitle, r.mArtist, r.mAlbum, r.mTrack, r.mYear, r.mGenre, r.mComment})
    End Sub

    <Fact>
    Public Sub EmptyFileGivesFalse()
        ' An empty path gives False from both calls rather than an exception.
        Assert.False(New cTagger With {.mFile = ""}.readTag())
        Assert.False(New cTagger With {.mFile = ""}.writeTag())
    End Sub

    <Fact>
    Public Sub NonNumericTrackGivesFalseAndLeavesTheTags()
        Dim t As New cTagger With {.mFile = Copy("tone.mp3"), .mTitle = "Old", .mArtist = "A", .mAlbum = "B",
            .mTrack = "1", .mYear = "2000", .mGenre = "Pop", .mComment = "C"}
        Assert.True(t.writeTag())
        t.mTitle = "New"
        t.mTrack = "one"
        ' The write fails as a whole on the non-numeric track, so the new title is not stored
        ' either.
        Assert.False(t.writeTag())
        Dim r As New cTagger With {.mFile = t.mFile}
        ' readTag's result is not asserted; only the stored values matter.
        r.readTag()
        Assert.Equal("Old", r.mTitle)
        Assert.Equal("1", r.mTrack)
    End Sub
End Class
