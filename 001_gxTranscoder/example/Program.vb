' The caller's part: "decode IN OUT.wav", "tags FILE" or "tags FILE TITLE ARTIST ALBUM TRACK YEAR GENRE COMMENT".
Module Program
    ''' <summary>
    ''' The first word picks decode and needs three arguments; otherwise the argument count decides,
    ''' with two arguments reading tags and any other count taken as a write that indexes up to
    ''' args(8).
    ''' </summary>
    Sub Main(ByVal args() As String)
        If args(0) = "decode" Then
            Console.WriteLine(New gxTranscoder.cDecoder().initDecoder(args(1), args(2)))
        ElseIf args.Length = 2 Then
            Dim t As New gxTranscoder.cTagger With {.mFile = args(1)}
            ' readTag's Boolean result is printed first, then the fields it filled.
            Console.WriteLine(t.readTag())
            Console.WriteLine("title: {0}" & vbLf & "artist: {1}" & vbLf & "album: {2}" & vbLf & "track: {3}" & vbLf & "year: {4}" & vbLf & "genre: {5}" & vbLf & "comment: {6}",
                              t.mTitle, t.mArtist, t.mAlbum, t.mTrack, t.mYear, t.mGenre, t.mComment)
        Else
            Dim t As New gxTranscoder.cTagger With {.mFile = args(1), .mTitle = args(2), .mArtist = args(3), .mAlbum = args(4),
                .mTrack = args(5), .mYear = args(6), .mGenre = args(7), .mComment = args(8)}
            Console.WriteLine(t.writeTag())
        End If
    End Sub
End Module
