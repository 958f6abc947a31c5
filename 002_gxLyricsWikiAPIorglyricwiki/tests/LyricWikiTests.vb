Imports System.Net
Imports System.Net.Sockets
Imports gxLyricsWikiAPI.org.lyricwiki
Imports Xunit

''' <summary>
''' Each test gets its own LyricWikiServer on a free loopback port, fed from lyricwiki.xml beside
''' the assembly, and Dispose stops it, so songs posted in one test never reach another.
''' </summary>
Public Class LyricWikiTests
    Implements IDisposable

    Private ReadOnly server As LyricWikiServer.Server
    Private ReadOnly wiki As New LyricWiki

    ''' <summary>
    ''' Port 0 lets the system assign a free port; the listener is stopped at once so the server can
    ''' bind it.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    Public Sub New()
        Dim port As Integer = FreePort()
        server = New LyricWikiServer.Server(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lyricwiki.xml"))
        server.Start(port)
        ' Pointing Url at the local server before any call replaces the address the client was
        ' built with.
        wiki.Url = "http://127.0.0.1:" & port & "/server.php"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Stop()
    End Sub

    <Fact>
    Public Sub ReadOperationsAnswerFromTheStore()
        ' Lookups ignore case: "the lanterns" and "PAPER MOON" find the stored song.
        Assert.True(wiki.checkSongExists("the lanterns", "PAPER MOON"))
        Assert.False(wiki.checkSongExists("The Lanterns", "First Snow"))
        Assert.Equal(New String() {"Elsa Nord"}, wiki.searchArtists("nord"))
        ' Year 0 lists every album of the artist in stored order; 2007 keeps only the album of
        ' that year.
        Assert.Equal(New String() {"Night Roads", "Harbour Lights"}, wiki.searchAlbums("The Lanterns", "", 0))
        Assert.Equal(New String() {"Harbour Lights"}, wiki.searchAlbums("The Lanterns", "", 2007))
        Dim found As SongResult = wiki.searchSongs("lantern", "waltz")
        Assert.Equal("The Lanterns|Streetlight Waltz", found.artist & "|" & found.song)
        ' A search with no match still returns a SongResult object; its empty or missing artist
        ' and song both join to "|".
        Dim none As SongResult = wiki.searchSongs("nobody", "nothing")
        Assert.Equal("|", none.artist & "|" & none.song)
        Dim sotd As SOTDResult = wiki.getSOTD()
        ' The song of the day may be either stored candidate, so only membership is checked.
        Assert.Contains(sotd.song, {"Paper Moon", "Harbour Lights"})
        ' Concatenating lets the check pass when any of the three fields has text.
        Assert.False(String.IsNullOrEmpty(sotd.nominatedBy & sotd.reason & sotd.lyrics))
        Dim lyrics As LyricsResult = wiki.getSong("elsa nord", "first snow")
        Assert.Equal("Elsa Nord", lyrics.artist)
        Assert.StartsWith("The first snow falls", lyrics.lyrics)
        ' The URL is built from the stored names with spaces as underscores: "Elsa Nord" and
        ' "First Snow" become Elsa_Nord:First_Snow.
        Assert.Equal("http://lyricwiki.org/Elsa_Nord:First_Snow", lyrics.url)
        ' A missing song gives the text "Not found" in lyrics rather than an error.
        Assert.Equal("Not found", wiki.getSongResult("Elsa Nord", "Summer").lyrics)
    End Sub

    <Fact>
    Public Sub ByRefOutputsCarryTheStoredNames()
        Dim artist As String = "the lanterns"
        ' artist is passed ByRef and comes back in the stored spelling, "the lanterns" becoming
        ' "The Lanterns".
        Assert.Equal(New String() {"Night Roads", "Harbour Lights"}, wiki.getArtist(artist))
        Assert.Equal("The Lanterns", artist)
        Dim album As String = "night roads", year As Integer = 0, songs() As String = Nothing
        ' Reset because the previous call rewrote artist.
        artist = "the lanterns"
        ' getAlbum returns the album's store link and fills artist, album, year and the song list
        ' through its ByRef arguments.
        Assert.Equal("http://www.amazon.com/exec/obidos/ASIN/B0001LANT1", wiki.getAlbum(artist, album, year, songs))
        Assert.Equal("The Lanterns|Night Roads|2004", artist & "|" & album & "|" & year)
        Assert.Equal(New String() {"Paper Moon", "Streetlight Waltz"}, songs)
    End Sub

    <Fact>
    Public Sub PostsAreReadBack()
        Dim artist As String = "New Band", message As String = Nothing
        ' The first argument decides whether an existing entry is replaced (see the overwrite
        ' test); here every entry is new.
        Assert.True(wiki.postArtist(False, artist, New String() {"Debut"}, message))
        Assert.Equal(New String() {"Debut"}, wiki.getArtist(artist))
        Dim album As String = "Second", year As Integer = 2010
        Assert.True(wiki.postAlbum(False, artist, album, year, "B0009NEW", New String() {"Intro"}, message))
        ' year is ByRef too and comes back as stored, 2010.
        Assert.Equal(2010, year)
        ' searchAlbums lists albums from postArtist and postAlbum in the order they were posted.
        Assert.Equal(New String() {"Debut", "Second"}, wiki.searchAlbums("New Band", "", 0))
        Dim song As String = "Intro"
        Assert.True(wiki.postSong(False, artist, song, "Hello there", New String() {"Second"}, message))
        Assert.Equal("Hello there", wiki.getSong("new band", "intro").lyrics)
        song = "Outro"
        ' postSong_flags takes an extra flags string, empty here, and otherwise posts like
        ' postSong.
        Assert.True(wiki.postSong_flags(False, artist, song, "Goodbye", New String() {}, "", message))
        Assert.True(wiki.checkSongExists("New Band", "Outro"))
    End Sub

    <Fact>
    Public Sub PostOverAnExistingSongWithoutOverwriteKeepsIt()
        Dim artist As String = "Elsa Nord", song As String = "First Snow", message As String = Nothing
        ' Without overwrite an existing song is refused with False and a message containing
        ' "exists", and its lyrics stay.
        Assert.False(wiki.postSong(False, artist, song, "other words", New String() {}, message))
        Assert.Contains("exists", message)
        Assert.StartsWith("The first snow falls", wiki.getSong(artist, song).lyrics)
        Assert.True(wiki.postSong(True, artist, song, "other words", New String() {}, message))
        Assert.Equal("other words", wiki.getSong(artist, song).lyrics)
    End Sub

    <Fact>
    Public Sub AsyncCallRaisesCompletedWithResultAndUserState()
        Dim done As New Threading.ManualResetEvent(False)
        Dim args As getArtistCompletedEventArgs = Nothing
        ' The completed event may arrive on another thread, so the handler stores its args and
        ' signals; the 10-second wait keeps a lost event from hanging the test.
        AddHandler wiki.getArtistCompleted, Sub(sender, e)
                                                args = e
                                                done.Set()
                                            End Sub
        Dim state As New Object
        wiki.getArtistAsync("elsa nord", state)
        Assert.True(done.WaitOne(10000))
        ' UserState is the exact object given to the async call, the key by which calls are told
        ' apart and cancelled.
        Assert.Same(state, args.UserState)
        Assert.Equal(New String() {"Winter Songs"}, args.Result)
        ' The event args also carry the ByRef artist in its stored spelling.
        Assert.Equal("Elsa Nord", args.artist)
    End Sub

    <Fact>
    Public Sub CancelAsyncEndsAPendingCall()
        ' The listener is started but never accepts, so the request connects yet gets no reply and
        ' the call stays pending until cancelled.
        Dim silent As New TcpListener(IPAddress.Loopback, 0)
        silent.Start()
        wiki.Url = "http://127.0.0.1:" & CType(silent.LocalEndpoint, IPEndPoint).Port & "/server.php"
        Dim done As New Threading.ManualResetEvent(False)
        Dim args As getSongCompletedEventArgs = Nothing
        AddHandler wiki.getSongCompleted, Sub(sender, e)
                                              args = e
                                              done.Set()
                                          End Sub
        Dim state As New Object
        wiki.getSongAsync("Elsa Nord", "First Snow", state)
        ' CancelAsync finds the pending call by the same state object passed to getSongAsync.
        wiki.CancelAsync(state)
        Assert.True(done.WaitOne(10000))
        silent.Stop()
        Assert.True(args.Cancelled)
        ' Reading Result of a cancelled call throws InvalidOperationException, as
        ' AsyncCompletedEventArgs does for a cancelled operation.
        Assert.Throws(Of InvalidOperationException)(Function() args.Result)
    End Sub
End Class

Public Class UrlRuleTests
    ''' <summary>
    ''' Builds a client while the shared settings entry holds url, then restores the old value in
    ''' Finally so later clients and tests see the original.
    ''' </summary>
    Private Shared Function WithSetting(ByVal url As String) As LyricWiki
        Dim settings = gxLyricsWikiAPI.org.lyricwiki.My.MySettings.Default
        Dim before As Object = settings("gxLyricsWikiAPI_org_lyricwiki_LyricWiki")
        settings("gxLyricsWikiAPI_org_lyricwiki_LyricWiki") = url
        Try
            Return New LyricWiki
        Finally
            settings("gxLyricsWikiAPI_org_lyricwiki_LyricWiki") = before
        End Try
    End Function

    <Fact>
    Public Sub ALocalUrlTurnsDefaultCredentialsOnUntilTheUrlLeaves()
        ' A localhost URL on port 8080 from settings turns default credentials on; moving Url away
        ' turns them off, and a port-80 localhost or the default setting leaves them off.
        Dim wiki As LyricWiki = WithSetting("http://localhost:8080/server.php")
        Assert.True(wiki.UseDefaultCredentials)
        wiki.Url = "http://lyricwiki.example/server.php"
        Assert.False(wiki.UseDefaultCredentials)
        Assert.False(WithSetting("http://localhost:80/server.php").UseDefaultCredentials)
        Assert.False(New LyricWiki().UseDefaultCredentials)
    End Sub

    <Fact>
    Public Sub CredentialsSetByTheCallerSurviveAUrlChange()
        Dim wiki As LyricWiki = WithSetting("http://localhost:8080/server.php")
        ' Once the caller sets UseDefaultCredentials, a later Url change leaves it as set.
        wiki.UseDefaultCredentials = True
        wiki.Url = "http://lyricwiki.example/server.php"
        Assert.True(wiki.UseDefaultCredentials)
        Dim remote As New LyricWiki
        ' A localhost URL set after construction does not turn them on; only the settings URL seen
        ' at construction does.
        remote.Url = "http://localhost:8080/server.php"
        Assert.False(remote.UseDefaultCredentials)
    End Sub
End Class
