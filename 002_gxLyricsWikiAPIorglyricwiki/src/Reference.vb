Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


''' <summary>
''' SOAP RPC client for the LyricWiki binding. Each operation has four members: a blocking
''' function, a pair of async overloads, a lazily created callback field and a completion event.
''' The names of all four are tied to the operation name passed to Invoke and InvokeAsync, so
''' renaming one breaks the others.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Web.Services.WebServiceBindingAttribute(Name:="LyricWikiBinding", [Namespace]:="urn:LyricWiki")>  _
Public Class LyricWiki
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' One callback field per operation. Each stays Nothing until the first async call of that
    ''' operation.
    ''' </summary>
    Private checkSongExistsOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Only searchArtistsAsync reads or writes this field. It is set once and never reset to
    ''' Nothing, so one delegate serves every later asynchronous search for the life of this client.
    ''' </summary>
    Private searchArtistsOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Set only by searchAlbumsAsync, the first time it runs. After that, every searchAlbums
    ''' completion is routed through OnsearchAlbumsOperationCompleted.
    ''' </summary>
    Private searchAlbumsOperationCompleted As System.Threading.SendOrPostCallback
    
    Private searchSongsOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' getSOTDAsync is the only writer. The stored delegate is bound to this instance, so a
    ''' completion raises getSOTDCompleted on the client that started the call.
    ''' </summary>
    Private getSOTDOperationCompleted As System.Threading.SendOrPostCallback
    
    Private getSongOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Kept apart from getSongOperationCompleted even though both operations return LyricsResult.
    ''' Each operation needs its own callback so that each raises its own completion event with its
    ''' own event-args type.
    ''' </summary>
    Private getSongResultOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' Points to OngetArtistOperationCompleted once getArtistAsync has run. That handler is what
    ''' exposes the returned artist name, because the asynchronous form has no ByRef parameter.
    ''' </summary>
    Private getArtistOperationCompleted As System.Threading.SendOrPostCallback
    
    Private getAlbumOperationCompleted As System.Threading.SendOrPostCallback
    
    Private postArtistOperationCompleted As System.Threading.SendOrPostCallback
    
    Private postAlbumOperationCompleted As System.Threading.SendOrPostCallback
    
    Private postSongOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' The postSong_flags operation gets its own field, separate from postSong's. A flags call
    ''' therefore never raises postSongCompleted, and a postSong call never raises
    ''' postSong_flagsCompleted.
    ''' </summary>
    Private postSong_flagsOperationCompleted As System.Threading.SendOrPostCallback
    
    ''' <summary>
    ''' False only when the constructor turned on default credentials for a local URL. Any
    ''' assignment to UseDefaultCredentials through this class sets it to True.
    ''' </summary>
    Private useDefaultCredentialsSetExplicitly As Boolean
    
    ''' <summary>
    ''' The order matters. Url is assigned before the local check so that
    ''' IsLocalFileSystemWebService sees the configured endpoint, and the flag still holds its
    ''' Boolean default of False when the shadowed setter first reads it.
    ''' </summary>
    Public Sub New()
        ' The base constructor runs first, so the base-class defaults are in place before this
        ' constructor overrides Url and, for a local endpoint, UseDefaultCredentials.
        MyBase.New
        ' The endpoint comes from application settings. The assignment goes through the
        ' shadowed Url setter while the flag is still False.
        Me.Url = My.MySettings.Default.gxLyricsWikiAPI_org_lyricwiki_LyricWiki
        ' For a local service, default credentials are turned on automatically.
        If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
            Me.UseDefaultCredentials = true
            ' This must follow the line above. Setting UseDefaultCredentials through this
            ' class marks it as explicit, so the flag is put back to False to record that the
            ' value was chosen automatically. A later move to a non-local URL can then undo
            ' it.
            Me.useDefaultCredentialsSetExplicitly = false
        Else
            ' For a non-local URL the flag is set to True, so a later change of Url never
            ' clears UseDefaultCredentials on its own.
            Me.useDefaultCredentialsSetExplicitly = true
        End If
    End Sub
    
    ''' <summary>
    ''' Shadows rather than overrides. Setting Url through a SoapHttpClientProtocol reference
    ''' skips the credentials check below.
    ''' </summary>
    Public Shadows Property Url() As String
        Get
            ' The getter reads straight from the base class. A URL assigned through a base-class
            ' reference therefore shows up here, even though that assignment skipped the
            ' credentials check.
            Return MyBase.Url
        End Get
        Set
            ' Default credentials are switched off only when all three hold: the old URL was
            ' local, the credentials were turned on automatically rather than set by the
            ' caller, and the new URL is not local. A caller who set UseDefaultCredentials
            ' keeps that choice across any URL change.
            If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                        AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                        AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                MyBase.UseDefaultCredentials = false
            End If
            ' The assignment has to come after the check, because the check reads the old URL
            ' from MyBase.Url. Assigning first would compare the new URL with itself.
            MyBase.Url = value
        End Set
    End Property
    
    ''' <summary>
    ''' Shadows as well. An assignment made through a base-class reference does not mark the
    ''' value as explicit, so a later URL change may still clear it.
    ''' </summary>
    Public Shadows Property UseDefaultCredentials() As Boolean
        Get
            ' This reads the base value. If the value was set through a base-class reference, it
            ' appears here, but useDefaultCredentialsSetExplicitly was not touched by that
            ' assignment.
            Return MyBase.UseDefaultCredentials
        End Get
        Set
            ' The base property holds the actual value. This class only adds the bookkeeping on
            ' the next line.
            MyBase.UseDefaultCredentials = value
            ' The flag is set to True whether value is True or False. Once set, the Url setter's
            ' clearing branch can never run again for this instance unless the flag is reset, and
            ' only the constructor resets it.
            Me.useDefaultCredentialsSetExplicitly = true
        End Set
    End Property
    
    ''' <summary>
    ''' Each event is raised only for calls started through the matching Async method, never for
    ''' the blocking function.
    ''' </summary>
    Public Event checkSongExistsCompleted As checkSongExistsCompletedEventHandler
    
    ''' <summary>
    ''' Handlers get this client as sender and a searchArtistsCompletedEventArgs whose Result holds
    ''' the artist names. Reading Result throws if the call failed or was cancelled.
    ''' </summary>
    Public Event searchArtistsCompleted As searchArtistsCompletedEventHandler
    
    Public Event searchAlbumsCompleted As searchAlbumsCompletedEventHandler
    
    ''' <summary>
    ''' Raised from OnsearchSongsOperationCompleted. Its args carry a SongResult rather than an
    ''' array, unlike the two other search events.
    ''' </summary>
    Public Event searchSongsCompleted As searchSongsCompletedEventHandler
    
    Public Event getSOTDCompleted As getSOTDCompletedEventHandler
    
    ''' <summary>
    ''' getSongCompleted and getSongResultCompleted both deliver a LyricsResult, but each fires only
    ''' for its own operation's asynchronous calls.
    ''' </summary>
    Public Event getSongCompleted As getSongCompletedEventHandler
    
    Public Event getSongResultCompleted As getSongResultCompletedEventHandler
    
    ''' <summary>
    ''' Besides Result, the args for this event expose artist, the name the service sent back at
    ''' results index 1.
    ''' </summary>
    Public Event getArtistCompleted As getArtistCompletedEventHandler
    
    Public Event getAlbumCompleted As getAlbumCompletedEventHandler
    
    ''' <summary>
    ''' The three post events and postSong_flagsCompleted deliver a Boolean Result taken from the
    ''' response's dataUsed part, plus the echoed names and a message.
    ''' </summary>
    Public Event postArtistCompleted As postArtistCompletedEventHandler
    
    Public Event postAlbumCompleted As postAlbumCompletedEventHandler
    
    Public Event postSongCompleted As postSongCompletedEventHandler
    
    Public Event postSong_flagsCompleted As postSong_flagsCompletedEventHandler
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:LyricWiki#checkSongExists", RequestNamespace:="urn:LyricWiki", ResponseNamespace:="urn:LyricWiki")>  _
    Public Function checkSongExists(ByVal artist As String, ByVal song As String) As <System.Xml.Serialization.SoapElementAttribute("return")> Boolean
        ' The service's return value is always the first element of results.
        Dim results() As Object = Me.Invoke("checkSongExists", New Object() {artist, song})
        ' A SOAP fault makes Invoke throw before this line is reached. If results(0) were Nothing,
        ' Visual Basic's CType would turn it into False rather than throw.
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub checkSongExistsAsync(ByVal artist As String, ByVal song As String)
        ' This forwards with userState Nothing, so the completion event's UserState is Nothing for
        ' every call started through this overload.
        Me.checkSongExistsAsync(artist, song, Nothing)
    End Sub
    
    Public Overloads Sub checkSongExistsAsync(ByVal artist As String, ByVal song As String, ByVal userState As Object)
        ' The callback delegate is created on the first async call and reused afterwards, so
        ' repeated calls do not allocate a new delegate.
        If (Me.checkSongExistsOperationCompleted Is Nothing) Then
            ' AddressOf Me binds the delegate to this instance, so the completion is routed to
            ' this client's handler and raises this client's event.
            Me.checkSongExistsOperationCompleted = AddressOf Me.OncheckSongExistsOperationCompleted
        End If
        ' This returns at once. Under the event-based async pattern, the completion event is
        ' raised on the synchronization context captured when the call started, which is the
        ' UI thread in a forms application.
        Me.InvokeAsync("checkSongExists", New Object() {artist, song}, Me.checkSongExistsOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' This runs as the SendOrPostCallback handed to InvokeAsync. arg is typed Object only because
    ''' that delegate's signature requires it.
    ''' </summary>
    Private Sub OncheckSongExistsOperationCompleted(ByVal arg As Object)
        ' If no handler is attached, the completion is dropped without notice, including any
        ' error or cancellation from the call.
        If (Not (Me.checkSongExistsCompletedEvent) Is Nothing) Then
            ' The callback always receives the InvokeCompletedEventArgs built by InvokeAsync.
            ' Results holds the return value at index 0, followed by any ByRef outputs.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Results is passed on without being unpacked. The event args read from it only when
            ' Result is accessed, after they check Error and Cancelled.
            RaiseEvent checkSongExistsCompleted(Me, New checkSongExistsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:LyricWiki#searchArtists", RequestNamespace:="urn:LyricWiki", ResponseNamespace:="urn:LyricWiki")>  _
    Public Function searchArtists(ByVal searchString As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String()
        ' Invoke finds the operation by the method name "searchArtists" and reads this method's
        ' SoapRpcMethod attribute. The string therefore has to match the function's own name.
        Dim results() As Object = Me.Invoke("searchArtists", New Object() {searchString})
        ' If the service sends no array, CType of Nothing to String() gives Nothing, not an empty
        ' array, so callers need a Nothing check before looping.
        Return CType(results(0),String())
    End Function
    
    Public Overloads Sub searchArtistsAsync(ByVal searchString As String)
        ' This is the convenience form without userState. Calls started through it cannot be told
        ' apart by UserState in the completion handler.
        Me.searchArtistsAsync(searchString, Nothing)
    End Sub
    
    ''' <summary>
    ''' Several searches can be in flight at once. Only the userState passed here lets a handler
    ''' tell which search a completion belongs to.
    ''' </summary>
    Public Overloads Sub searchArtistsAsync(ByVal searchString As String, ByVal userState As Object)
        If (Me.searchArtistsOperationCompleted Is Nothing) Then
            Me.searchArtistsOperationCompleted = AddressOf Me.OnsearchArtistsOperationCompleted
        End If
        Me.InvokeAsync("searchArtists", New Object() {searchString}, Me.searchArtistsOperationCompleted, userState)
    End Sub
    
    Private Sub OnsearchArtistsOperationCompleted(ByVal arg As Object)
        ' searchArtistsCompletedEvent is the backing field Visual Basic creates for the
        ' searchArtistsCompleted event. Testing it skips building event args when nobody listens.
        If (Not (Me.searchArtistsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The args carry the raw results array together with the error, cancel flag and
            ' userState taken from InvokeAsync's own completion args.
            RaiseEvent searchArtistsCompleted(Me, New searchArtistsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:LyricWiki#searchAlbums", RequestNamespace:="urn:LyricWiki", ResponseNamespace:="urn:LyricWiki")>  _
    Public Function searchAlbums(ByVal artist As String, ByVal album As String, ByVal year As Integer) As <System.Xml.Serialization.SoapElementAttribute("return")> String()
        ' year is sent as a plain Integer, so the request cannot leave it out. Any value the
        ' caller passes is transmitted.
        Dim results() As Object = Me.Invoke("searchAlbums", New Object() {artist, album, year})
        ' The return part is a list of strings. As in searchArtists, it comes back as Nothing, not
        ' an empty array, if the response carries no list.
        Return CType(results(0),String())
    End Function
    
    Public Overloads Sub searchAlbumsAsync(ByVal artist As String, ByVal album As String, ByVal year As Integer)
        ' year is forwarded unchanged. The userState is Nothing, as in the other short overloads.
        Me.searchAlbumsAsync(artist, album, year, Nothing)
    End Sub
    
    ''' <summary>
    ''' The argument array follows the parameter order artist, album, year. That order has to match
    ''' the searchAlbums function signature, because InvokeAsync uses that method's metadata to
    ''' build the request.
    ''' </summary>
    Public Overloads Sub searchAlbumsAsync(ByVal artist As String, ByVal album As String, ByVal year As Integer, ByVal userState As Object)
        If (Me.searchAlbumsOperationCompleted Is Nothing) Then
            Me.searchAlbumsOperationCompleted = AddressOf Me.OnsearchAlbumsOperationCompleted
        End If
        ' year is boxed into the Object array here. The same three values in the same order go
        ' into the blocking call.
        Me.InvokeAsync("searchAlbums", New Object() {artist, album, year}, Me.searchAlbumsOperationCompleted, userState)
    End Sub
    
    Private Sub OnsearchAlbumsOperationCompleted(ByVal arg As Object)
        ' If nothing is attached to searchAlbumsCompleted, the result of the call is not kept
        ' anywhere.
        If (Not (Me.searchAlbumsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' searchAlbumsCompletedEventArgs indexes only results(0), the same value the blocking
            ' searchAlbums returns.
            RaiseEvent searchAlbumsCompleted(Me, New searchAlbumsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:LyricWiki#searchSongs", RequestNamespace:="urn:LyricWiki", ResponseNamespace:="urn:LyricWiki")>  _
    Public Function searchSongs(ByVal artist As String, ByVal song As String) As <System.Xml.Serialization.SoapElementAttribute("return")> SongResult
        ' This sends the two strings in the order artist, song, matching the parameter order of
        ' the function.
        Dim results() As Object = Me.Invoke("searchSongs", New Object() {artist, song})
        ' The response's return part is deserialized into a SongResult, whose artist and song
        ' properties carry the match. The cast gives Nothing if that part is empty.
        Return CType(results(0),SongResult)
    End Function
    
    Public Overloads Sub searchSongsAsync(ByVal artist As String, ByVal song As String)
        ' This forwards with a Nothing userState to the three-argument overload below.
        Me.searchSongsAsync(artist, song, Nothing)
    End Sub
    
    Public Overloads Sub searchSongsAsync(ByVal artist As String, ByVal song As String, ByVal userState As Object)
        If (Me.searchSongsOperationCompleted Is Nothing) Then
            Me.searchSongsOperationCompleted = AddressOf Me.OnsearchSongsOperationCompleted
        End If
        ' The artist, song argument order is the same as in the blocking searchSongs, so both
        ' forms send identical requests.
        Me.InvokeAsync("searchSongs", New Object() {artist, song}, Me.searchSongsOperationCompleted, userState)
    End Sub
    
    Private Sub OnsearchSongsOperationCompleted(ByVal arg As Object)
        ' The same listener check as the other handlers. Without it, searchSongsCompletedEventArgs
        ' would be built even when nobody listens.
        If (Not (Me.searchSongsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent searchSongsCompleted(Me, New searchSongsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:LyricWiki#getSOTD", RequestNamespace:="urn:LyricWiki", ResponseNamespace:="urn:LyricWiki")>  _
    Public Function getSOTD() As <System.Xml.Serialization.SoapElementAttribute("return")> SOTDResult
        ' Object(-1) is an array with zero elements, because in Visual Basic the bound is the
        ' upper index. The operation takes no arguments.
        Dim results() As Object = Me.Invoke("getSOTD", New Object(-1) {})
        ' The only element read is the return part, deserialized into an SOTDResult with artist,
        ' song, nominatedBy, reason and lyrics.
        Return CType(results(0),SOTDResult)
    End Function
    
    Public Overloads Sub getSOTDAsync()
        ' With no operation arguments, the only thing this overload adds is a Nothing userState.
        Me.getSOTDAsync(Nothing)
    End Sub
    
    Public Overloads Sub getSOTDAsync(ByVal userState As Object)
        If (Me.getSOTDOperationCompleted Is Nothing) Then
            Me.getSOTDOperationCompleted = AddressOf Me.OngetSOTDOperationCompleted
        End If
        ' Passes the same empty argument array as the blocking getSOTD, so both forms send the
        ' same request.
        Me.InvokeAsync("getSOTD", New Object(-1) {}, Me.getSOTDOperationCompleted, userState)
    End Sub
    
    Private Sub OngetSOTDOperationCompleted(ByVal arg As Object)
        If (Not (Me.getSOTDCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The event args expose results(0) as an SOTDResult through their Result property.
            RaiseEvent getSOTDCompleted(Me, New getSOTDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:LyricWiki#getSong", RequestNamespace:="urn:LyricWiki", ResponseNamespace:="urn:LyricWiki")>  _
    Public Function getSong(ByVal artist As String, ByVal song As String) As <System.Xml.Serialization.SoapElementAttribute("return")> LyricsResult
        ' The request holds the two strings in the order artist, song.
        Dim results() As Object = Me.Invoke("getSong", New Object() {artist, song})
        ' The cast gives a LyricsResult with artist, song, lyrics and url, or Nothing if the
        ' return part is empty.
        Return CType(results(0),LyricsResult)
    End Function
    
    Public Overloads Sub getSongAsync(ByVal artist As String, ByVal song As String)
        Me.getSongAsync(artist, song, Nothing)
    End Sub
    
    Public Overloads Sub getSongAsync(ByVal artist As String, ByVal song As String, ByVal userState As Object)
        If (Me.getSongOperationCompleted Is Nothing) Then
            Me.getSongOperationCompleted = AddressOf Me.OngetSongOperationCompleted
        End If
        ' The same request shape as the blocking getSong. The LyricsResult reaches the handler
        ' through getSongCompletedEventArgs.Result.
        Me.InvokeAsync("getSong", New Object() {artist, song}, Me.getSongOperationCompleted, userState)
    End Sub
    
    Private Sub OngetSongOperationCompleted(ByVal arg As Object)
        If (Not (Me.getSongCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent getSongCompleted(Me, New getSongCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' This differs from getSong only in its SOAP action and in the name of the response part,
    ''' which is songResult instead of return. The element name on the return type tells the
    ''' serializer which part becomes results(0).
    ''' </summary>
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:LyricWiki#getSongResult", RequestNamespace:="urn:LyricWiki", ResponseNamespace:="urn:LyricWiki")>  _
    Public Function getSongResult(ByVal artist As String, ByVal song As String) As <System.Xml.Serialization.SoapElementAttribute("songResult")> LyricsResult
        Dim results() As Object = Me.Invoke("getSongResult", New Object() {artist, song})
        ' results(0) here is the songResult part. It is cast to the same LyricsResult type getSong
        ' uses.
        Return CType(results(0),LyricsResult)
    End Function
    
    Public Overloads Sub getSongResultAsync(ByVal artist As String, ByVal song As String)
        Me.getSongResultAsync(artist, song, Nothing)
    End Sub
    
    Public Overloads Sub getSongResultAsync(ByVal artist As String, ByVal song As String, ByVal userState As Object)
        If (Me.getSongResultOperationCompleted Is Nothing) Then
            Me.getSongResultOperationCompleted = AddressOf Me.OngetSongResultOperationCompleted
        End If
        ' Uses the operation name "getSongResult", so the completion arrives at
        ' OngetSongResultOperationCompleted, not at the getSong handler.
        Me.InvokeAsync("getSongResult", New Object() {artist, song}, Me.getSongResultOperationCompleted, userState)
    End Sub
    
    Private Sub OngetSongResultOperationCompleted(ByVal arg As Object)
        If (Not (Me.getSongResultCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' getSongResultCompletedEventArgs reads only results(0), the songResult part.
            RaiseEvent getSongResultCompleted(Me, New getSongResultCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:LyricWiki#getArtist", RequestNamespace:="urn:LyricWiki", ResponseNamespace:="urn:LyricWiki")>  _
    Public Function getArtist(ByRef artist As String) As <System.Xml.Serialization.SoapElementAttribute("albums")> String()
        ' Only the incoming artist value is sent. The ByRef parameter exists so the reply can be
        ' written back into the caller's variable.
        Dim results() As Object = Me.Invoke("getArtist", New Object() {artist})
        ' The service returns the artist name as the second result, and it replaces the
        ' caller's value. It may differ from the name that was sent.
        artist = CType(results(1),String)
        ' results(0) is the part named albums by the attribute on the return type. It can be
        ' Nothing if the service sends no list.
        Return CType(results(0),String())
    End Function
    
    Public Overloads Sub getArtistAsync(ByVal artist As String)
        ' Forwards with a Nothing userState. The returned name is still available as e.artist in
        ' the handler.
        Me.getArtistAsync(artist, Nothing)
    End Sub
    
    Public Overloads Sub getArtistAsync(ByVal artist As String, ByVal userState As Object)
        If (Me.getArtistOperationCompleted Is Nothing) Then
            Me.getArtistOperationCompleted = AddressOf Me.OngetArtistOperationCompleted
        End If
        ' The async form has no ByRef outputs. The returned artist name reaches the handler
        ' only through the Results array in the event arguments.
        Me.InvokeAsync("getArtist", New Object() {artist}, Me.getArtistOperationCompleted, userState)
    End Sub
    
    Private Sub OngetArtistOperationCompleted(ByVal arg As Object)
        If (Not (Me.getArtistCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' getArtistCompletedEventArgs exposes both results(0) and results(1), matching the
            ' return value and the ByRef artist of the blocking form.
            RaiseEvent getArtistCompleted(Me, New getArtistCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:LyricWiki#getAlbum", RequestNamespace:="urn:LyricWiki", ResponseNamespace:="urn:LyricWiki")>  _
    Public Function getAlbum(ByRef artist As String, ByRef album As String, ByRef year As Integer, ByRef songs() As String) As <System.Xml.Serialization.SoapElementAttribute("amazonLink")> String
        ' Only artist, album and year are sent. Whatever the caller passed in songs is ignored
        ' and then overwritten.
        Dim results() As Object = Me.Invoke("getAlbum", New Object() {artist, album, year})
        ' The results are laid out as the link at index 0, then artist, album, year and the
        ' song list at indexes 1 to 4. Each ByRef argument is replaced by the value the
        ' service returns.
        artist = CType(results(1),String)
        ' album is overwritten with results(2) even if the service echoes it unchanged.
        album = CType(results(2),String)
        ' If results(3) is Nothing, CType to Integer yields 0 in Visual Basic, so the caller's
        ' year becomes 0 rather than keeping its old value.
        year = CType(results(3),Integer)
        ' songs may come back as Nothing if the response carries no list, so callers should
        ' check it before indexing.
        songs = CType(results(4),String())
        ' The returned String is the part named amazonLink. It is the only value not written back
        ' through a ByRef argument.
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub getAlbumAsync(ByVal artist As String, ByVal album As String, ByVal year As Integer)
        ' songs has no place in the asynchronous signature. The list arrives only as e.songs in
        ' getAlbumCompleted.
        Me.getAlbumAsync(artist, album, year, Nothing)
    End Sub
    
    Public Overloads Sub getAlbumAsync(ByVal artist As String, ByVal album As String, ByVal year As Integer, ByVal userState As Object)
        If (Me.getAlbumOperationCompleted Is Nothing) Then
            Me.getAlbumOperationCompleted = AddressOf Me.OngetAlbumOperationCompleted
        End If
        ' The same three request values as the blocking getAlbum. Index 0 and indexes 1 to 4 of
        ' the reply are exposed as Result, artist, album, year and songs.
        Me.InvokeAsync("getAlbum", New Object() {artist, album, year}, Me.getAlbumOperationCompleted, userState)
    End Sub
    
    Private Sub OngetAlbumOperationCompleted(ByVal arg As Object)
        If (Not (Me.getAlbumCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The full five-element results array is handed to getAlbumCompletedEventArgs, which
            ' indexes it by position.
            RaiseEvent getAlbumCompleted(Me, New getAlbumCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:LyricWiki#postArtist", RequestNamespace:="urn:LyricWiki", ResponseNamespace:="urn:LyricWiki")>  _
    Public Function postArtist(ByVal overwriteIfExists As Boolean, ByRef artist As String, ByVal albums() As String, ByRef message As String) As <System.Xml.Serialization.SoapElementAttribute("dataUsed")> Boolean
        ' message is output only and is not part of the request. artist may come back changed
        ' from what was sent.
        Dim results() As Object = Me.Invoke("postArtist", New Object() {overwriteIfExists, artist, albums})
        ' The results are laid out as dataUsed at index 0, then artist and message at indexes
        ' 1 and 2.
        artist = CType(results(1),String)
        ' message comes only from the response. Whatever the caller held in it before the call is
        ' replaced.
        message = CType(results(2),String)
        ' results(0) is the dataUsed part. If it were Nothing, CType would turn it into False.
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub postArtistAsync(ByVal overwriteIfExists As Boolean, ByVal artist As String, ByVal albums() As String)
        ' overwriteIfExists, artist and albums pass through unchanged, with userState Nothing.
        Me.postArtistAsync(overwriteIfExists, artist, albums, Nothing)
    End Sub
    
    Public Overloads Sub postArtistAsync(ByVal overwriteIfExists As Boolean, ByVal artist As String, ByVal albums() As String, ByVal userState As Object)
        If (Me.postArtistOperationCompleted Is Nothing) Then
            Me.postArtistOperationCompleted = AddressOf Me.OnpostArtistOperationCompleted
        End If
        ' The request holds three values, overwriteIfExists, artist and albums. message is absent
        ' here just as in the blocking form.
        Me.InvokeAsync("postArtist", New Object() {overwriteIfExists, artist, albums}, Me.postArtistOperationCompleted, userState)
    End Sub
    
    Private Sub OnpostArtistOperationCompleted(ByVal arg As Object)
        If (Not (Me.postArtistCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' postArtistCompletedEventArgs maps index 0 to Result, index 1 to artist and index 2
            ' to message.
            RaiseEvent postArtistCompleted(Me, New postArtistCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:LyricWiki#postAlbum", RequestNamespace:="urn:LyricWiki", ResponseNamespace:="urn:LyricWiki")>  _
    Public Function postAlbum(ByVal overwriteIfExists As Boolean, ByRef artist As String, ByRef album As String, ByRef year As Integer, ByVal asin As String, ByVal songs() As String, ByRef message As String) As <System.Xml.Serialization.SoapElementAttribute("dataUsed")> Boolean
        ' The results are laid out as dataUsed at index 0, then artist, album, year and
        ' message at indexes 1 to 4. asin and songs are sent but never returned.
        Dim results() As Object = Me.Invoke("postAlbum", New Object() {overwriteIfExists, artist, album, year, asin, songs})
        ' Example: postAlbum(True, a, b, y, asin, songs, msg) sends six values. On return, a, b, y
        ' and msg hold results(1) to results(4), and the function returns results(0).
        artist = CType(results(1),String)
        album = CType(results(2),String)
        ' As in getAlbum, a Nothing year part would become 0 here through CType.
        year = CType(results(3),Integer)
        message = CType(results(4),String)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub postAlbumAsync(ByVal overwriteIfExists As Boolean, ByVal artist As String, ByVal album As String, ByVal year As Integer, ByVal asin As String, ByVal songs() As String)
        Me.postAlbumAsync(overwriteIfExists, artist, album, year, asin, songs, Nothing)
    End Sub
    
    Public Overloads Sub postAlbumAsync(ByVal overwriteIfExists As Boolean, ByVal artist As String, ByVal album As String, ByVal year As Integer, ByVal asin As String, ByVal songs() As String, ByVal userState As Object)
        If (Me.postAlbumOperationCompleted Is Nothing) Then
            Me.postAlbumOperationCompleted = AddressOf Me.OnpostAlbumOperationCompleted
        End If
        ' The six request values go in the same order as in the blocking postAlbum. The completion
        ' args expose artist, album, year and message at indexes 1 to 4.
        Me.InvokeAsync("postAlbum", New Object() {overwriteIfExists, artist, album, year, asin, songs}, Me.postAlbumOperationCompleted, userState)
    End Sub
    
    Private Sub OnpostAlbumOperationCompleted(ByVal arg As Object)
        If (Not (Me.postAlbumCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The args read index 4 as message, so this layout has to stay in step with the
            ' blocking postAlbum.
            RaiseEvent postAlbumCompleted(Me, New postAlbumCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:LyricWiki#postSong", RequestNamespace:="urn:LyricWiki", ResponseNamespace:="urn:LyricWiki")>  _
    Public Function postSong(ByVal overwriteIfExists As Boolean, ByRef artist As String, ByRef song As String, ByVal lyrics As String, ByVal onAlbums() As String, ByRef message As String) As <System.Xml.Serialization.SoapElementAttribute("dataUsed")> Boolean
        ' The results are laid out as dataUsed at index 0, then artist, song and message at
        ' indexes 1 to 3. lyrics and onAlbums are sent only.
        Dim results() As Object = Me.Invoke("postSong", New Object() {overwriteIfExists, artist, song, lyrics, onAlbums})
        ' The artist sent at request position 1 comes back at results index 1. The two indexes
        ' line up only by coincidence of the layout.
        artist = CType(results(1),String)
        song = CType(results(2),String)
        ' message is at index 3 here, not 2 as in postArtist, because song takes index 2.
        message = CType(results(3),String)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub postSongAsync(ByVal overwriteIfExists As Boolean, ByVal artist As String, ByVal song As String, ByVal lyrics As String, ByVal onAlbums() As String)
        Me.postSongAsync(overwriteIfExists, artist, song, lyrics, onAlbums, Nothing)
    End Sub
    
    Public Overloads Sub postSongAsync(ByVal overwriteIfExists As Boolean, ByVal artist As String, ByVal song As String, ByVal lyrics As String, ByVal onAlbums() As String, ByVal userState As Object)
        If (Me.postSongOperationCompleted Is Nothing) Then
            Me.postSongOperationCompleted = AddressOf Me.OnpostSongOperationCompleted
        End If
        ' The five request values match the blocking postSong. lyrics and onAlbums are never
        ' echoed back.
        Me.InvokeAsync("postSong", New Object() {overwriteIfExists, artist, song, lyrics, onAlbums}, Me.postSongOperationCompleted, userState)
    End Sub
    
    Private Sub OnpostSongOperationCompleted(ByVal arg As Object)
        If (Not (Me.postSongCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' postSongCompletedEventArgs reads Result, artist, song and message from indexes 0 to
            ' 3.
            RaiseEvent postSongCompleted(Me, New postSongCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:LyricWiki#postSong_flags", RequestNamespace:="urn:LyricWiki", ResponseNamespace:="urn:LyricWiki")>  _
    Public Function postSong_flags(ByVal overwriteIfExists As Boolean, ByRef artist As String, ByRef song As String, ByVal lyrics As String, ByVal onAlbums() As String, ByVal flags As String, ByRef message As String) As <System.Xml.Serialization.SoapElementAttribute("dataUsed")> Boolean
        ' Same layout as postSong. flags is an extra request argument, and nothing extra comes
        ' back.
        Dim results() As Object = Me.Invoke("postSong_flags", New Object() {overwriteIfExists, artist, song, lyrics, onAlbums, flags})
        ' The same results layout as postSong, because flags is request-only and adds no result
        ' element.
        artist = CType(results(1),String)
        song = CType(results(2),String)
        ' message is at index 3, as in postSong.
        message = CType(results(3),String)
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub postSong_flagsAsync(ByVal overwriteIfExists As Boolean, ByVal artist As String, ByVal song As String, ByVal lyrics As String, ByVal onAlbums() As String, ByVal flags As String)
        ' All six request values pass through, with a Nothing userState.
        Me.postSong_flagsAsync(overwriteIfExists, artist, song, lyrics, onAlbums, flags, Nothing)
    End Sub
    
    Public Overloads Sub postSong_flagsAsync(ByVal overwriteIfExists As Boolean, ByVal artist As String, ByVal song As String, ByVal lyrics As String, ByVal onAlbums() As String, ByVal flags As String, ByVal userState As Object)
        If (Me.postSong_flagsOperationCompleted Is Nothing) Then
            Me.postSong_flagsOperationCompleted = AddressOf Me.OnpostSong_flagsOperationCompleted
        End If
        ' flags is the sixth request value. Leaving it out of the array would no longer match the
        ' postSong_flags signature that Invoke reads.
        Me.InvokeAsync("postSong_flags", New Object() {overwriteIfExists, artist, song, lyrics, onAlbums, flags}, Me.postSong_flagsOperationCompleted, userState)
    End Sub
    
    Private Sub OnpostSong_flagsOperationCompleted(ByVal arg As Object)
        If (Not (Me.postSong_flagsCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' postSong_flagsCompletedEventArgs mirrors postSongCompletedEventArgs index for index.
            RaiseEvent postSong_flagsCompleted(Me, New postSong_flagsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Cancels the pending call that was started with the same userState. Calls made through
    ''' the overloads without a userState pass Nothing as their state.
    ''' </summary>
    Public Shadows Sub CancelAsync(ByVal userState As Object)
        ' This forwards unchanged. A cancelled call still completes through the operation's
        ' handler, and the event args then have Cancelled set, so Result throws.
        MyBase.CancelAsync(userState)
    End Sub
    
    ''' <summary>
    ''' Used by the constructor, and twice in the Url setter, once for the old URL and once for the
    ''' new one. It decides whether default credentials are managed automatically.
    ''' </summary>
    Private Function IsLocalFileSystemWebService(ByVal serviceUrl As String) As Boolean
        ' A Nothing URL returns False without reaching the Uri constructor. That matters in the
        ' Url setter, where the old base URL may still be unset.
        If ((serviceUrl Is Nothing)  _
                    OrElse (serviceUrl Is String.Empty)) Then
            Return false
        End If
        ' A relative or malformed URL makes the System.Uri constructor throw a
        ' UriFormatException, so the constructor and the Url setter also throw for such a
        ' value.
        Dim wsUri As System.Uri = New System.Uri(serviceUrl)
        If ((wsUri.Port >= 1024)  _
                    AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
            ' True means the Url setter may later clear default credentials automatically,
            ' provided the caller never set them.
            Return true
        End If
        Return false
    End Function
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:LyricWiki")>  _
Partial Public Class SongResult
    
    ''' <summary>
    ''' Starts as Nothing and changes only through the artist property. The SOAP serializer fills it
    ''' from the element of the same name.
    ''' </summary>
    Private artistField As String
    
    Private songField As String
    
    '''<remarks/>
    Public Property artist() As String
        Get
            ' No element attributes rename these properties, so the property names artist and song
            ' are also the element names used when the reply is read.
            Return Me.artistField
        End Get
        Set
            Me.artistField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property song() As String
        Get
            Return Me.songField
        End Get
        Set
            Me.songField = value
        End Set
    End Property
    End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:LyricWiki")>  _
Partial Public Class LyricsResult
    
    ''' <summary>
    ''' The four LyricsResult fields start as Nothing. Any of them the response leaves out keeps
    ''' that value.
    ''' </summary>
    Private artistField As String
    
    Private songField As String
    
    Private lyricsField As String
    
    Private urlField As String
    
    '''<remarks/>
    Public Property artist() As String
        Get
            ' getSong and getSongResult both deserialize into this type, so a change here affects
            ' both operations.
            Return Me.artistField
        End Get
        Set
            Me.artistField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property song() As String
        Get
            Return Me.songField
        End Get
        Set
            Me.songField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property lyrics() As String
        Get
            ' lyrics is plain text as received, with no processing in this class.
            Return Me.lyricsField
        End Get
        Set
            Me.lyricsField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property url() As String
        Get
            ' url is stored as a String, and nothing here checks that it is a well-formed address.
            Return Me.urlField
        End Get
        Set
            Me.urlField = value
        End Set
    End Property
    End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:LyricWiki")>  _
Partial Public Class SOTDResult
    
    ''' <summary>
    ''' SOTDResult is filled only by getSOTD. Its five fields start as Nothing.
    ''' </summary>
    Private artistField As String
    
    Private songField As String
    
    Private nominatedByField As String
    
    Private reasonField As String
    
    Private lyricsField As String
    
    '''<remarks/>
    Public Property artist() As String
        Get
            Return Me.artistField
        End Get
        Set
            Me.artistField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property song() As String
        Get
            Return Me.songField
        End Get
        Set
            Me.songField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nominatedBy() As String
        Get
            ' nominatedBy and reason are plain strings filled straight from the response elements
            ' of the same names.
            Return Me.nominatedByField
        End Get
        Set
            Me.nominatedByField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property reason() As String
        Get
            Return Me.reasonField
        End Get
        Set
            Me.reasonField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property lyrics() As String
        Get
            ' A separate lyrics property from the one on LyricsResult. The two classes share no
            ' base type.
            Return Me.lyricsField
        End Get
        Set
            Me.lyricsField = value
        End Set
    End Property
    End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
Public Delegate Sub checkSongExistsCompletedEventHandler(ByVal sender As Object, ByVal e As checkSongExistsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class checkSongExistsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    ''' <summary>
    ''' The constructor stores the array from InvokeCompletedEventArgs.Results by reference, without
    ''' copying it. Only index 0 is read here.
    ''' </summary>
    Private results() As Object
    
    ''' <summary>
    ''' Friend, so only code in this assembly creates these args. In practice that is the completion
    ''' handler in LyricWiki, which passes the error, cancel flag and userState to the base
    ''' constructor.
    ''' </summary>
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As Boolean
        Get
            ' RaiseExceptionIfNecessary runs before indexing. A failed call throws a
            ' TargetInvocationException wrapping Error, and a cancelled call throws
            ' InvalidOperationException, instead of reading results that may be Nothing.
            Me.RaiseExceptionIfNecessary
            ' When the call succeeded, this is the same Boolean the blocking checkSongExists
            ' returns.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
Public Delegate Sub searchArtistsCompletedEventHandler(ByVal sender As Object, ByVal e As searchArtistsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class searchArtistsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String()
        Get
            Me.RaiseExceptionIfNecessary
            ' Can be Nothing when the service sends no list, just as in the blocking
            ' searchArtists.
            Return CType(Me.results(0),String())
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
Public Delegate Sub searchAlbumsCompletedEventHandler(ByVal sender As Object, ByVal e As searchAlbumsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class searchAlbumsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String()
        Get
            Me.RaiseExceptionIfNecessary
            ' Index 0 holds the album list. This property is the only reader of the results array.
            Return CType(Me.results(0),String())
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
Public Delegate Sub searchSongsCompletedEventHandler(ByVal sender As Object, ByVal e As searchSongsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class searchSongsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As SongResult
        Get
            Me.RaiseExceptionIfNecessary
            ' The SongResult comes from the same results(0) the blocking searchSongs casts.
            Return CType(Me.results(0),SongResult)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
Public Delegate Sub getSOTDCompletedEventHandler(ByVal sender As Object, ByVal e As getSOTDCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getSOTDCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As SOTDResult
        Get
            Me.RaiseExceptionIfNecessary
            ' The SOTDResult from index 0. The exception check above runs first, as for every
            ' Result property here.
            Return CType(Me.results(0),SOTDResult)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
Public Delegate Sub getSongCompletedEventHandler(ByVal sender As Object, ByVal e As getSongCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getSongCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As LyricsResult
        Get
            Me.RaiseExceptionIfNecessary
            ' The LyricsResult for getSong. The same type comes back from getSongResult, but
            ' through a different event.
            Return CType(Me.results(0),LyricsResult)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
Public Delegate Sub getSongResultCompletedEventHandler(ByVal sender As Object, ByVal e As getSongResultCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getSongResultCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As LyricsResult
        Get
            Me.RaiseExceptionIfNecessary
            ' Index 0 here is the part named songResult.
            Return CType(Me.results(0),LyricsResult)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
Public Delegate Sub getArtistCompletedEventHandler(ByVal sender As Object, ByVal e As getArtistCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getArtistCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String()
        Get
            Me.RaiseExceptionIfNecessary
            ' The albums list at index 0. Reading artist below runs the same exception check
            ' again.
            Return CType(Me.results(0),String())
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property artist() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' Index 1 is the name the service sent back, matching the ByRef artist of the blocking
            ' getArtist.
            Return CType(Me.results(1),String)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
Public Delegate Sub getAlbumCompletedEventHandler(ByVal sender As Object, ByVal e As getAlbumCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class getAlbumCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' Index 0 is the amazonLink string. Each getter runs the exception check on its own,
            ' so reading any of them after a failure throws.
            Return CType(Me.results(0),String)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property artist() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),String)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property album() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(2),String)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property year() As Integer
        Get
            Me.RaiseExceptionIfNecessary
            ' CType of Nothing to Integer gives 0, so a missing year reads as 0.
            Return CType(Me.results(3),Integer)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property songs() As String()
        Get
            Me.RaiseExceptionIfNecessary
            ' The song list at index 4, or Nothing when the service sent none.
            Return CType(Me.results(4),String())
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
Public Delegate Sub postArtistCompletedEventHandler(ByVal sender As Object, ByVal e As postArtistCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class postArtistCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            ' The dataUsed flag at index 0.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property artist() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),String)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property message() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' message sits at index 2 for postArtist, because there is only the artist before it.
            Return CType(Me.results(2),String)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
Public Delegate Sub postAlbumCompletedEventHandler(ByVal sender As Object, ByVal e As postAlbumCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class postAlbumCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            ' The dataUsed flag at index 0, read only after the exception check passes.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property artist() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),String)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property album() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(2),String)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property year() As Integer
        Get
            Me.RaiseExceptionIfNecessary
            ' Index 3 is year. As in getAlbum, a Nothing part reads as 0.
            Return CType(Me.results(3),Integer)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property message() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' Index 4 is message for postAlbum, after artist, album and year.
            Return CType(Me.results(4),String)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
Public Delegate Sub postSongCompletedEventHandler(ByVal sender As Object, ByVal e As postSongCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class postSongCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            ' The dataUsed flag at index 0 for postSong.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property artist() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),String)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property song() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' Index 2 is the song name the service echoed back.
            Return CType(Me.results(2),String)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property message() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' Index 3 is message, the last element in the postSong layout.
            Return CType(Me.results(3),String)
        End Get
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433")>  _
Public Delegate Sub postSong_flagsCompletedEventHandler(ByVal sender As Object, ByVal e As postSong_flagsCompletedEventArgs)

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class postSong_flagsCompletedEventArgs
    Inherits System.ComponentModel.AsyncCompletedEventArgs
    
    Private results() As Object
    
    Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
        MyBase.New(exception, cancelled, userState)
        Me.results = results
    End Sub
    
    '''<remarks/>
    Public ReadOnly Property Result() As Boolean
        Get
            Me.RaiseExceptionIfNecessary
            ' postSong_flags uses the same four-element layout as postSong, starting with dataUsed
            ' here.
            Return CType(Me.results(0),Boolean)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property artist() As String
        Get
            Me.RaiseExceptionIfNecessary
            Return CType(Me.results(1),String)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property song() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' Index 2, the echoed song name. flags adds no result element, so the indexes match
            ' postSong.
            Return CType(Me.results(2),String)
        End Get
    End Property
    
    '''<remarks/>
    Public ReadOnly Property message() As String
        Get
            Me.RaiseExceptionIfNecessary
            ' Index 3, the service message. It is the last of the four values this class exposes.
            Return CType(Me.results(3),String)
        End Get
    End Property
End Class
