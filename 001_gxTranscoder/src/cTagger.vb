''' <summary>
''' Reads and writes the basic tag fields of one audio file, held in public fields. Callers set
''' mFile and then either call readTag to fill the fields, or set the fields and call writeTag.
''' Files with the listed extensions go through TagLib and all others through AudioGenie2. Both
''' methods return False for an empty mFile or when either library throws.
''' </summary>
Public Class cTagger

    Public mFile As String
    Public mTitle As String
    Public mAlbum As String
    Public mArtist As String
    Public mTrack As String
    Public mComment As String
    Public mYear As String
    Public mGenre As String
    Public miGenre As Integer
    Public mTrackCount As Integer

    Public imgCover As Image

    Public Function readTag() As Boolean
        If mFile = "" Then
            Return False
        End If


        Try
            Dim myFile As System.IO.FileInfo
            Dim strExt As String

            myFile = New System.IO.FileInfo(mFile)
            strExt = myFile.Extension

            ' The extension is compared as-is, so .MP3 takes the AudioGenie2 branch while .mp3
            ' takes TagLib.
            Select Case strExt
                Case ".mp3", ".wv", ".mp4", ".m4a", ".wma", ".asf", ".ogg", ".wav", ".avi"


                    Dim tagFile As TagLib.File = TagLib.File.Create(mFile)
                    ' With False, GetTag does not create missing tags. The values are then read
                    ' from the file's combined Tag.
                    tagFile.GetTag(TagLib.TagTypes.AllTags, False)


                    mTitle = tagFile.Tag.Title
                    ' Only the first performer and the first genre are kept. miGenre and imgCover
                    ' are not set here.
                    mArtist = tagFile.Tag.FirstPerformer
                    mAlbum = tagFile.Tag.Album
                    ' TagLib's Track and Year are numbers converted into these String fields, so
                    ' an absent track reads as "0".
                    mTrack = tagFile.Tag.Track
                    mTrackCount = tagFile.Tag.TrackCount
                    mYear = tagFile.Tag.Year
                    mGenre = tagFile.Tag.FirstGenre
                    mComment = tagFile.Tag.Comment

                    Return True
                Case Else
                    ' On this path mTrackCount is left as it was.
                    Dim AudioGenie2 As New AudioGenie2
                    AudioGenie2.DisablePopupKey("YOUR-AUDIOGENIE-KEY")
                    AudioGenie2.AUDIOAnalyzeFile(mFile)

                    mTitle = AudioGenie2.AUDIOTitle
                    mArtist = AudioGenie2.AUDIOArtist
                    mAlbum = AudioGenie2.AUDIOAlbum
                    mTrack = AudioGenie2.AUDIOTrack
                    mYear = AudioGenie2.AUDIOYear
                    mGenre = AudioGenie2.AUDIOGenre
                    mComment = AudioGenie2.AUDIOComment

                    Return True
            End Select

        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function writeTag() As Boolean
        Dim performers(0) As String
        Dim genre(0) As String
        If mFile = "" Then
            Return False
        End If
        Try
            Dim myFile As System.IO.FileInfo
            Dim strExt As String

            myFile = New System.IO.FileInfo(mFile)
            strExt = myFile.Extension

            Select Case strExt
                Case ".mp3", ".wv", ".mp4", ".m4a", ".wma", ".asf", ".ogg", ".wav", ".avi"

                    Dim tagFile As TagLib.File = TagLib.File.Create(mFile)
                    ' True creates missing tag types so the values below have somewhere to be
                    ' stored.
                    tagFile.GetTag(TagLib.TagTypes.AllTags, True)


                    tagFile.Tag.Title = mTitle
                    ' Performers and Genres take arrays, so the single artist and genre go into
                    ' one-element arrays that replace any existing lists.
                    performers(0) = mArtist
                    genre(0) = mGenre
                    tagFile.Tag.Performers = performers
                    tagFile.Tag.Genres = genre
                    tagFile.Tag.Album = mAlbum
                    ' mTrack is converted from String to TagLib's numeric Track. A non-numeric
                    ' value throws, and writeTag returns False.
                    tagFile.Tag.Track = mTrack
                    tagFile.Tag.TrackCount = mTrackCount

                    tagFile.Tag.Year = mYear
                    tagFile.Tag.Comment = mComment

                    ' Nothing reaches the file on disk until Save runs.
                    tagFile.Save()
                    Return True
                Case Else
                    Dim AudioGenie2 As New AudioGenie2
                    AudioGenie2.DisablePopupKey("YOUR-AUDIOGENIE-KEY")
                    AudioGenie2.AUDIOAnalyzeFile(mFile)


                    AudioGenie2.AUDIOArtist = mArtist
                    AudioGenie2.AUDIOGenre = mGenre
                    AudioGenie2.AUDIOAlbum = mAlbum
                    AudioGenie2.AUDIOTrack = mTrack
                    AudioGenie2.AUDIOYear = mYear
                    AudioGenie2.AUDIOComment = mComment
                    AudioGenie2.AUDIOTitle = mTitle
                    ' The changed values are written back to the same file that was analysed
                    ' above.
                    AudioGenie2.AUDIOSaveChangesToFile(mFile)
                    Return True
            End Select

        Catch ex As Exception
            Return False
        End Try

    End Function
End Class
