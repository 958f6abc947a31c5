' The caller's part: runs the LyricWiki operation named on the command line and prints the result:
'   getSong ARTIST SONG | searchArtists TEXT | getArtist ARTIST | postSong ARTIST SONG LYRICS | checkSongExists ARTIST SONG
Imports gxLyricsWikiAPI.org.lyricwiki

Module Program
    Sub Main(ByVal args() As String)
        Dim wiki As New LyricWiki
        Select Case args(0)
            Case "getSong"
                Dim r As LyricsResult = wiki.getSong(args(1), args(2))
                Console.WriteLine(r.artist & " - " & r.song & " (" & r.url & ")" & vbLf & r.lyrics)
            Case "searchArtists"
                Console.WriteLine(String.Join(vbLf, wiki.searchArtists(args(1))))
            Case "getArtist"
                Dim artist As String = args(1)
                Dim albums() As String = wiki.getArtist(artist)
                Console.WriteLine(artist & ": " & String.Join(", ", albums))
            Case "postSong"
                Dim artist As String = args(1), song As String = args(2), message As String = Nothing
                Dim used As Boolean = wiki.postSong(False, artist, song, args(3), New String() {}, message)
                Console.WriteLine(used & ": " & message)
            Case "checkSongExists"
                Console.WriteLine(wiki.checkSongExists(args(1), args(2)))
        End Select
    End Sub
End Module
