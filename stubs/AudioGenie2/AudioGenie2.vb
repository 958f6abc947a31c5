' Stand-in for the AudioGenie2 tagging library, which cannot be had here: only the members that
' cTagger calls. Tags are read and written through TagLibSharp.
Public Class AudioGenie2
    Public AUDIOTitle As String
    Public AUDIOArtist As String
    Public AUDIOAlbum As String
    Public AUDIOTrack As String
    Public AUDIOYear As String
    Public AUDIOGenre As String
    Public AUDIOComment As String

    ''' <summary>No key is accepted: the popup notice stays, as a line on standard error.</summary>
    Public Sub DisablePopupKey(ByVal key As String)
        Console.Error.WriteLine("AudioGenie2: unregistered copy (popup key refused).")
    End Sub

    ''' <summary>Reads the file's tags into the AUDIO fields.</summary>
    Public Function AUDIOAnalyzeFile(ByVal fileName As String) As Boolean
        Using f As TagLib.File = TagLib.File.Create(fileName)
            AUDIOTitle = f.Tag.Title
            AUDIOArtist = f.Tag.FirstPerformer
            AUDIOAlbum = f.Tag.Album
            AUDIOTrack = If(f.Tag.Track = 0, "", CStr(f.Tag.Track))
            AUDIOYear = If(f.Tag.Year = 0, "", CStr(f.Tag.Year))
            AUDIOGenre = f.Tag.FirstGenre
            AUDIOComment = f.Tag.Comment
        End Using
        Return True
    End Function

    ''' <summary>Writes the AUDIO fields into the file's tags.</summary>
    Public Function AUDIOSaveChangesToFile(ByVal fileName As String) As Boolean
        Using f As TagLib.File = TagLib.File.Create(fileName)
            f.Tag.Title = AUDIOTitle
            f.Tag.Performers = New String() {AUDIOArtist}
            f.Tag.Album = AUDIOAlbum
            f.Tag.Track = If(String.IsNullOrEmpty(AUDIOTrack), 0UI, CUInt(AUDIOTrack))
            f.Tag.Year = If(String.IsNullOrEmpty(AUDIOYear), 0UI, CUInt(AUDIOYear))
            f.Tag.Genres = New String() {AUDIOGenre}
            f.Tag.Comment = AUDIOComment
            f.Save()
        End Using
        Return True
    End Function
End Class
