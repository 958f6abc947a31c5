' Stand-in for BASS.NET (Un4seen.Bass), which cannot be had here: only the members that cDecoder
' calls. PCM WAV and MPEG audio (MP1/2/3, through NLayer) decode to float samples; .ogg, .aiff and
' .aif (and the add-on formats, see AddOns.vb) are handed on to Debian's ffmpeg, which decodes them
' into a temporary 16-bit WAV that the WAV stream reads. Other formats, or a failed or missing
' ffmpeg, give no stream (0), as BASS does when it has no decoder for a file.
Public Enum BASSInit As Integer
    BASS_DEFAULT = 0
End Enum

<Flags()> Public Enum BASSFlag As Integer
    BASS_SAMPLE_FLOAT = &H100
    BASS_STREAM_DECODE = &H200000
End Enum

Public Enum BASSActive As Integer
    BASS_ACTIVE_STOPPED = 0
    BASS_ACTIVE_PLAYING = 1
End Enum

Public NotInheritable Class BassNet
    Private Shared told As Boolean

    ''' <summary>No key is accepted: the library stays unregistered, says so once and goes on.</summary>
    Public Shared Sub Registration(ByVal eMail As String, ByVal registrationKey As String)
        If Not told Then
            Console.Error.WriteLine("BASS.NET: unregistered copy (registration refused).")
            told = True
        End If
    End Sub
End Class

Public NotInheritable Class Bass
    Private Shared ReadOnly streams As New Dictionary(Of Integer, Stream)
    Private Shared nextHandle As Integer = 1

    Friend MustInherit Class Stream
        Public Rate As Integer
        Public Channels As Integer
        Public Ended As Boolean
        Public MustOverride Function Read(ByVal buffer() As Single, ByVal count As Integer) As Integer
        Public MustOverride Sub Close()
    End Class

    Private Class WavStream
        Inherits Stream
        Private ReadOnly reader As IO.BinaryReader
        Private remaining As Long
        Private ReadOnly bits As Integer
        Public Temporary As String

        Public Sub New(ByVal file As String)
            reader = New IO.BinaryReader(IO.File.OpenRead(file))
            If New String(reader.ReadChars(4)) <> "RIFF" Then Throw New IO.InvalidDataException()
            reader.ReadInt32()
            If New String(reader.ReadChars(4)) <> "WAVE" Then Throw New IO.InvalidDataException()
            Do
                Dim id As String = New String(reader.ReadChars(4))
                Dim size As Integer = reader.ReadInt32()
                If id = "fmt " Then
                    Dim format As Short = reader.ReadInt16()
                    Channels = reader.ReadInt16()
                    Rate = reader.ReadInt32()
                    reader.ReadBytes(6)
                    bits = reader.ReadInt16()
                    reader.ReadBytes(size - 16)
                    If format <> 1 OrElse (bits <> 8 AndAlso bits <> 16 AndAlso bits <> 24 AndAlso bits <> 32) Then Throw New IO.InvalidDataException()
                ElseIf id = "data" Then
                    remaining = size
                    Exit Do
                Else
                    reader.ReadBytes(size + (size And 1))
                End If
            Loop
        End Sub

        Public Overrides Function Read(ByVal buffer() As Single, ByVal count As Integer) As Integer
            Dim size As Integer = bits \ 8
            Dim n As Integer = CInt(Math.Min(count, remaining \ size))
            For i As Integer = 0 To n - 1
                Select Case bits
                    Case 8 : buffer(i) = (reader.ReadByte() - 128) / 128.0F
                    Case 16 : buffer(i) = reader.ReadInt16() / 32768.0F
                    Case 24
                        Dim b() As Byte = reader.ReadBytes(3)
                        buffer(i) = ((CInt(b(2)) << 24 Or CInt(b(1)) << 16 Or CInt(b(0)) << 8) >> 8) / 8388608.0F
                    Case 32 : buffer(i) = CSng(reader.ReadInt32() / 2147483648.0)
                End Select
            Next
            remaining -= n * size
            Return n
        End Function

        Public Overrides Sub Close()
            reader.Close()
            If Temporary IsNot Nothing Then IO.File.Delete(Temporary)
        End Sub
    End Class

    Private Class MpegStream
        Inherits Stream
        Private ReadOnly mpeg As NLayer.MpegFile

        Public Sub New(ByVal file As String)
            mpeg = New NLayer.MpegFile(file)
            Rate = mpeg.SampleRate
            Channels = mpeg.Channels
            If Rate <= 0 OrElse Channels <= 0 Then Throw New IO.InvalidDataException()
        End Sub

        Public Overrides Function Read(ByVal buffer() As Single, ByVal count As Integer) As Integer
            Return mpeg.ReadSamples(buffer, 0, count)
        End Function

        Public Overrides Sub Close()
            mpeg.Dispose()
        End Sub
    End Class

    Private Shared initialised As Boolean

    ''' <summary>As BASS does, a second init before BASS_Free fails.</summary>
    Public Shared Function BASS_Init(ByVal device As Integer, ByVal freq As Integer, ByVal flags As BASSInit, ByVal win As IntPtr, ByVal clsid As Guid) As Boolean
        If initialised Then Return False
        initialised = True
        Return True
    End Function

    Public Shared Function BASS_Free() As Boolean
        initialised = False
        Return True
    End Function

    ''' <summary>Opens a decoding stream; 0 when the file is missing or of a format it cannot decode.</summary>
    Public Shared Function BASS_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
        Dim s As Stream
        Try
            Select Case LCase(IO.Path.GetExtension(file))
                Case ".wav" : s = New WavStream(file)
                Case ".mp3", ".mp2", ".mp1" : s = New MpegStream(file)
                Case ".ogg", ".aiff", ".aif" : Return StreamCreateThroughFfmpeg(file)
                Case Else : Return 0
            End Select
        Catch ex As Exception
            Return 0
        End Try
        Return Register(s)
    End Function

    ''' <summary>Decodes the file with ffmpeg into a temporary 16-bit WAV and opens a stream on it,
    ''' which deletes that WAV when it is freed; 0 when ffmpeg fails or is not there.</summary>
    Friend Shared Function StreamCreateThroughFfmpeg(ByVal file As String) As Integer
        Dim temp As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".wav")
        Try
            Dim info As New ProcessStartInfo("ffmpeg", String.Format("-nostdin -v error -y -i ""{0}"" -c:a pcm_s16le ""{1}""", file, temp))
            info.UseShellExecute = False
            Using p As Process = Process.Start(info)
                p.WaitForExit()
                If p.ExitCode <> 0 Then Throw New IO.InvalidDataException()
            End Using
            Dim s As New WavStream(temp)
            s.Temporary = temp
            Return Register(s)
        Catch ex As Exception
            If IO.File.Exists(temp) Then IO.File.Delete(temp)
            Return 0
        End Try
    End Function

    Private Shared Function Register(ByVal s As Stream) As Integer
        SyncLock streams
            streams(nextHandle) = s
            nextHandle += 1
            Return nextHandle - 1
        End SyncLock
    End Function

    Friend Shared Function GetStream(ByVal handle As Integer) As Stream
        SyncLock streams
            If streams.ContainsKey(handle) Then Return streams(handle)
        End SyncLock
        Return Nothing
    End Function

    Public Shared Function BASS_ChannelIsActive(ByVal handle As Integer) As BASSActive
        Dim s As Stream = GetStream(handle)
        If s Is Nothing OrElse s.Ended Then Return BASSActive.BASS_ACTIVE_STOPPED
        Return BASSActive.BASS_ACTIVE_PLAYING
    End Function

    ''' <summary>Reads up to length bytes of float samples; returns the bytes read, -1 at the end or on a bad handle.</summary>
    Public Shared Function BASS_ChannelGetData(ByVal handle As Integer, ByVal buffer() As Single, ByVal length As Integer) As Integer
        Dim s As Stream = GetStream(handle)
        If s Is Nothing OrElse s.Ended Then Return -1
        Dim n As Integer = s.Read(buffer, Math.Min(length \ 4, buffer.Length))
        If n = 0 Then
            s.Ended = True
            Return -1
        End If
        Return n * 4
    End Function

    Public Shared Function BASS_StreamFree(ByVal handle As Integer) As Boolean
        Dim s As Stream = GetStream(handle)
        If s Is Nothing Then Return False
        SyncLock streams
            streams.Remove(handle)
        End SyncLock
        s.Close()
        Return True
    End Function
End Class
