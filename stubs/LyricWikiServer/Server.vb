' Stand-in for the public LyricWiki SOAP service (rpc/encoded, urn:LyricWiki), which is gone:
' serves its 13 operations on 127.0.0.1 and the port given, from an in-memory store seeded from
' lyricwiki.xml. Every answer is computed from the request and the store; posts change the store.
Imports System.Net
Imports System.Xml.Linq

''' <summary>
''' Main loads the store from lyricwiki.xml in the executable's folder, then Start binds the
''' listener and runs Serve on a single background thread, so requests are handled one at a time.
''' Serve takes the first element inside the SOAP Body as the operation and passes it to Answer
''' while holding a lock on the artist list. Any exception from parsing or answering becomes an HTTP
''' 500 reply with a soap:Server fault carrying the exception's message. Answer chooses its branch
''' by the operation's local name and reads each parameter through Param, which follows an href to
''' the Body element whose id matches. It builds the reply from small helpers that tag every element
''' with an xsi:type, and artist, album and song names are matched without regard to case. Stop
''' closes the listener, after which GetContext fails and Serve returns.
''' </summary>
Public Class Server
    Private Class Song
        Public Name, Lyrics, NominatedBy, Reason As String
    End Class

    Private Class Album
        Public Name, Asin As String
        Public Year As Integer
        Public Songs As New List(Of String)
    End Class

    Private Class Artist
        Public Name As String
        Public Albums As New List(Of Album)
        Public Songs As New List(Of Song)
    End Class

    Private Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly Enc As XNamespace = "http://schemas.xmlsoap.org/soap/encoding/"
    Private Shared ReadOnly Xsi As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"
    Private Shared ReadOnly Xsd As XNamespace = "http://www.w3.org/2001/XMLSchema"
    Private Shared ReadOnly Tns As XNamespace = "urn:LyricWiki"

    Private ReadOnly artists As New List(Of Artist)
    Private ReadOnly listener As New HttpListener

    Public Shared Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8090)
        Dim s As New Server(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lyricwiki.xml"))
        s.Start(port)
        Console.WriteLine("LyricWiki stand-in on http://127.0.0.1:{0}/server.php", port)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub New(ByVal dataFile As String)
        For Each a As XElement In XDocument.Load(dataFile).Root.Elements("artist")
            Dim artist As New Artist With {.Name = a.@name}
            For Each al As XElement In a.Elements("album")
                Dim album As New Album With {.Name = al.@name, .Year = CInt(al.@year), .Asin = al.@asin}
                For Each s As XElement In al.Elements("song")
                    album.Songs.Add(s.@name)
                    artist.Songs.Add(New Song With {.Name = s.@name, .Lyrics = s.Value, .NominatedBy = s.@nominatedBy, .Reason = s.@reason})
                Next
                artist.Albums.Add(album)
            Next
            artists.Add(artist)
        Next
    End Sub

    Public Sub Start(ByVal port As Integer)
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim t As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Serve()
        Do While listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch ex As Exception
                Return
            End Try
            Dim reply As XElement
            Dim status As Integer = 200
            Try
                Dim body As XElement = XDocument.Load(ctx.Request.InputStream).Root.Element(Soap + "Body")
                SyncLock artists
                    reply = Answer(body.Elements().First(), body)
                End SyncLock
            Catch ex As Exception
                status = 500
                reply = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
            End Try
            Dim envelope As New XElement(Soap + "Envelope",
                New XAttribute(XNamespace.Xmlns + "soap", Soap), New XAttribute(XNamespace.Xmlns + "soapenc", Enc),
                New XAttribute(XNamespace.Xmlns + "xsi", Xsi), New XAttribute(XNamespace.Xmlns + "xsd", Xsd),
                New XAttribute(XNamespace.Xmlns + "tns", Tns), New XElement(Soap + "Body", reply))
            Dim bytes() As Byte = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?>" & envelope.ToString(SaveOptions.DisableFormatting))
            ctx.Response.StatusCode = status
            ctx.Response.ContentType = "text/xml; charset=utf-8"
            ctx.Response.ContentLength64 = bytes.Length
            ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            ctx.Response.Close()
        Loop
    End Sub

    ' ---- reading the request ----

    Private Shared Function Param(ByVal op As XElement, ByVal body As XElement, ByVal name As String) As XElement
        Dim e As XElement = op.Elements().FirstOrDefault(Function(x) x.Name.LocalName = name)
        If e IsNot Nothing AndAlso e.@href IsNot Nothing Then
            e = body.Descendants().First(Function(x) x.@id = e.@href.Substring(1))
        End If
        Return e
    End Function

    Private Shared Function Nil(ByVal e As XElement) As Boolean
        Return e Is Nothing OrElse e.Attribute(Xsi + "nil") IsNot Nothing
    End Function

    ' ---- writing the reply ----

    Private Shared Function Str(ByVal name As String, ByVal value As String) As XElement
        Return New XElement(name, New XAttribute(Xsi + "type", "xsd:string"), If(value, ""))
    End Function

    Private Shared Function Bool(ByVal name As String, ByVal value As Boolean) As XElement
        Return New XElement(name, New XAttribute(Xsi + "type", "xsd:boolean"), If(value, "true", "false"))
    End Function

    Private Shared Function Int(ByVal name As String, ByVal value As Integer) As XElement
        Return New XElement(name, New XAttribute(Xsi + "type", "xsd:int"), value)
    End Function

    Private Shared Function Arr(ByVal name As String, ByVal values As IEnumerable(Of String)) As XElement
        Return New XElement(name, New XAttribute(Xsi + "type", "soapenc:Array"),
            New XAttribute(Enc + "arrayType", "xsd:string[" & values.Count() & "]"),
            values.Select(Function(v) Str("item", v)))
    End Function

    Private Shared Function Struct(ByVal name As String, ByVal type As String, ByVal ParamArray fields() As XElement) As XElement
        Return New XElement(name, New XAttribute(Xsi + "type", "tns:" & type), fields)
    End Function

    ' ---- the store ----

    Private Function FindArtist(ByVal name As String) As Artist
        Return artists.FirstOrDefault(Function(a) String.Equals(a.Name, name, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Shared Function FindSong(ByVal a As Artist, ByVal name As String) As Song
        If a Is Nothing Then Return Nothing
        Return a.Songs.FirstOrDefault(Function(s) String.Equals(s.Name, name, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Shared Function FindAlbum(ByVal a As Artist, ByVal name As String) As Album
        If a Is Nothing Then Return Nothing
        Return a.Albums.FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
    End Function

    Private Shared Function Holds(ByVal text As String, ByVal part As String) As Boolean
        Return text.IndexOf(If(part, ""), StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    ' The best match: the same name (case ignored) first, else the first that holds the text.
    Private Shared Function Best(Of T)(ByVal items As IEnumerable(Of T), ByVal name As Func(Of T, String), ByVal text As String) As T
        Dim exact As T = items.FirstOrDefault(Function(x) String.Equals(name(x), text, StringComparison.OrdinalIgnoreCase))
        If exact IsNot Nothing Then Return exact
        Return items.FirstOrDefault(Function(x) Holds(name(x), text))
    End Function

    Private Shared Function Url(ByVal artist As String, ByVal song As String) As String
        Return "http://lyricwiki.org/" & Uri.EscapeDataString(artist.Replace(" ", "_")) & ":" & Uri.EscapeDataString(song.Replace(" ", "_"))
    End Function

    Private Function Lyrics(ByVal name As String, ByVal artistName As String, ByVal songName As String) As XElement
        Dim a As Artist = FindArtist(artistName)
        Dim s As Song = FindSong(a, songName)
        If s Is Nothing Then
            Return Struct(name, "LyricsResult", Str("artist", artistName), Str("song", songName), Str("lyrics", "Not found"), Str("url", Url(If(artistName, ""), If(songName, ""))))
        End If
        Return Struct(name, "LyricsResult", Str("artist", a.Name), Str("song", s.Name), Str("lyrics", s.Lyrics), Str("url", Url(a.Name, s.Name)))
    End Function

    Private Function GetOrAddArtist(ByVal name As String) As Artist
        Dim a As Artist = FindArtist(name)
        If a Is Nothing Then
            a = New Artist With {.Name = name}
            artists.Add(a)
        End If
        Return a
    End Function

    Private Function Answer(ByVal op As XElement, ByVal body As XElement) As XElement
        Dim p = Function(name As String) As String
                    Dim e As XElement = Param(op, body, name)
                    Return If(Nil(e), Nothing, e.Value)
                End Function
        Dim list = Function(name As String) As String()
                       Dim e As XElement = Param(op, body, name)
                       Return If(Nil(e), New String() {}, e.Elements().Select(Function(x) x.Value).ToArray())
                   End Function
        Dim overwrite As Boolean = p("overwriteIfExists") = "true" OrElse p("overwriteIfExists") = "1"
        Dim reply As New XElement(Tns + (op.Name.LocalName & "Response"), New XAttribute(Soap + "encodingStyle", Enc.NamespaceName))
        Select Case op.Name.LocalName
            Case "checkSongExists"
                reply.Add(Bool("return", FindSong(FindArtist(p("artist")), p("song")) IsNot Nothing))
            Case "searchArtists"
                reply.Add(Arr("return", artists.Where(Function(a) Holds(a.Name, p("searchString"))).Select(Function(a) a.Name)))
            Case "searchAlbums"
                Dim a As Artist = FindArtist(p("artist"))
                Dim year As Integer = CInt(p("year"))
                Dim found = If(a Is Nothing, New List(Of Album), a.Albums.Where(Function(x) Holds(x.Name, p("album")) AndAlso (year = 0 OrElse x.Year = year)).ToList())
                reply.Add(Arr("return", found.Select(Function(x) x.Name)))
            Case "searchSongs"
                Dim a As Artist = Best(artists, Function(x) x.Name, If(p("artist"), ""))
                Dim s As Song = If(a Is Nothing, Nothing, Best(a.Songs, Function(x) x.Name, If(p("song"), "")))
                reply.Add(Struct("return", "SongResult", Str("artist", If(s Is Nothing, "", a.Name)), Str("song", If(s Is Nothing, "", s.Name))))
            Case "getSOTD"
                Dim nominated = artists.SelectMany(Function(a) a.Songs.Where(Function(s) s.NominatedBy IsNot Nothing).Select(Function(s) New With {a, s})).ToList()
                Dim pick = nominated(DateTime.Today.DayOfYear Mod nominated.Count)
                reply.Add(Struct("return", "SOTDResult", Str("artist", pick.a.Name), Str("song", pick.s.Name),
                    Str("nominatedBy", pick.s.NominatedBy), Str("reason", pick.s.Reason), Str("lyrics", pick.s.Lyrics)))
            Case "getSong"
                reply.Add(Lyrics("return", p("artist"), p("song")))
            Case "getSongResult"
                reply.Add(Lyrics("songResult", p("artist"), p("song")))
            Case "getArtist"
                Dim a As Artist = FindArtist(p("artist"))
                reply.Add(Arr("albums", If(a Is Nothing, New String() {}, a.Albums.Select(Function(x) x.Name))), Str("artist", If(a Is Nothing, p("artist"), a.Name)))
            Case "getAlbum"
                Dim a As Artist = FindArtist(p("artist"))
                Dim al As Album = FindAlbum(a, p("album"))
                If al Is Nothing Then
                    reply.Add(Str("amazonLink", ""), Str("artist", p("artist")), Str("album", p("album")), Int("year", CInt(p("year"))), Arr("songs", New String() {}))
                Else
                    reply.Add(Str("amazonLink", If(al.Asin Is Nothing, "", "http://www.amazon.com/exec/obidos/ASIN/" & al.Asin)),
                        Str("artist", a.Name), Str("album", al.Name), Int("year", al.Year), Arr("songs", al.Songs))
                End If
            Case "postArtist"
                Dim a As Artist = FindArtist(p("artist"))
                Dim used As Boolean = a Is Nothing OrElse overwrite
                If used Then
                    a = GetOrAddArtist(p("artist"))
                    For Each name As String In list("albums")
                        If FindAlbum(a, name) Is Nothing Then a.Albums.Add(New Album With {.Name = name})
                    Next
                End If
                reply.Add(Bool("dataUsed", used), Str("artist", a.Name), Str("message", If(used, "Artist saved.", "Artist exists; it was not overwritten.")))
            Case "postAlbum"
                Dim a As Artist = GetOrAddArtist(p("artist"))
                Dim al As Album = FindAlbum(a, p("album"))
                Dim used As Boolean = al Is Nothing OrElse overwrite
                If used Then
                    If al Is Nothing Then
                        al = New Album With {.Name = p("album")}
                        a.Albums.Add(al)
                    End If
                    al.Year = CInt(p("year"))
                    al.Asin = p("asin")
                    al.Songs = list("songs").ToList()
                End If
                reply.Add(Bool("dataUsed", used), Str("artist", a.Name), Str("album", al.Name), Int("year", al.Year),
                    Str("message", If(used, "Album saved.", "Album exists; it was not overwritten.")))
            Case "postSong", "postSong_flags"
                Dim a As Artist = GetOrAddArtist(p("artist"))
                Dim s As Song = FindSong(a, p("song"))
                Dim used As Boolean = s Is Nothing OrElse overwrite
                If used Then
                    If s Is Nothing Then
                        s = New Song With {.Name = p("song")}
                        a.Songs.Add(s)
                    End If
                    s.Lyrics = p("lyrics")
                    For Each name As String In list("onAlbums")
                        Dim al As Album = FindAlbum(a, name)
                        If al Is Nothing Then
                            al = New Album With {.Name = name}
                            a.Albums.Add(al)
                        End If
                        If Not al.Songs.Contains(s.Name) Then al.Songs.Add(s.Name)
                    Next
                End If
                reply.Add(Bool("dataUsed", used), Str("artist", a.Name), Str("song", s.Name),
                    Str("message", If(used, "Song saved.", "Song exists; it was not overwritten.")))
            Case Else
                Throw New InvalidOperationException("Unknown operation " & op.Name.LocalName)
        End Select
        Return reply
    End Function
End Class
