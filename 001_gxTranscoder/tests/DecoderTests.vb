Imports System.IO
Imports Xunit

''' <summary>
''' Each test instance gets its own temp folder named by a fresh GUID and created in the
''' constructor, so the WAV inputs and outputs that tests write under fixed names like in.wav never
''' meet another test's files.
''' </summary>
Public Class DecoderTests
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "gxTranscoderTests-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(dir)
    End Sub

    ''' <summary>
    ''' Fixture files come from a data folder beside the test assembly, not from the per-test temp
    ''' folder.
    ''' </summary>
    Private Function Data(ByVal name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name)
    End Function

    ' rate, channels, bits and the number of sample frames of a PCM WAV
    Private Shared Function WavInfo(ByVal file As String) As Integer()
        Using r As New BinaryReader(IO.File.OpenRead(file))
            Assert.Equal("RIFF", New String(r.ReadChars(4)))
            ' Skips the RIFF size field; only the chunk walk below matters.
            r.ReadInt32()
            Assert.Equal("WAVE", New String(r.ReadChars(4)))
            Dim channels, rate, bits As Integer
            Do
                Dim id As String = New String(r.ReadChars(4))
                Dim size As Integer = r.ReadInt32()
                If id = "fmt " Then
                    ' Skips the format tag; only channels, rate and bits are kept.
                    r.ReadInt16()
                    channels = r.ReadInt16()
                    rate = r.ReadInt32()
                    ' Skips byte rate (4 bytes) and block align (2 bytes) to reach bits per
                    ' sample.
                    r.ReadBytes(6)
                    bits = r.ReadInt16()
                    ' Consumes fmt bytes beyond the 16 already read, e.g. 2 extra for an 18-byte
                    ' fmt chunk, so the next chunk id lines up.
                    r.ReadBytes(size - 16)
                ElseIf id = "data" Then
                    ' Frames are data bytes divided by bytes per frame: 20000 bytes of 16-bit
                    ' stereo gives 20000 \ (2 * 16 \ 8) = 20000 \ 4 = 5000.
                    Return New Integer() {rate, channels, bits, size \ (channels * bits \ 8)}
                Else
                    ' The loop has no end check; a file without a data chunk ends in an
                    ' EndOfStreamException from the reader.
                    r.ReadBytes(size)
                End If
            Loop
        End Using
    End Function

    ''' <summary>
    ''' Writes a canonical 44-byte-header 16-bit PCM WAV holding frames × channels samples.
    ''' </summary>
    Private Function WriteWav(ByVal name As String, ByVal rate As Integer, ByVal channels As Integer, ByVal frames As Integer) As String
        Dim file As String = Path.Combine(dir, name)
        Using w As New BinaryWriter(IO.File.Create(file))
            ' 36 is the header after the RIFF size field: 4 for WAVE, 24 for the fmt chunk (8 +
            ' 16) and 8 for the data chunk header.
            w.Write("RIFF".ToCharArray()) : w.Write(36 + frames * channels * 2)
            w.Write("WAVEfmt ".ToCharArray()) : w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(channels))
            ' Byte rate is rate × channels × 2, e.g. 22050 × 2 × 2 = 88200; block align is
            ' channels × 2.
            w.Write(rate) : w.Write(rate * channels * 2) : w.Write(CShort(channels * 2)) : w.Write(CShort(16))
            w.Write("data".ToCharArray()) : w.Write(frames * channels * 2)
            For i As Integer = 0 To frames * channels - 1
                ' Sample i is 10000 × sin(i / 10), staying within ±10000 of the 16-bit range; i
                ' runs over interleaved samples, so channels take consecutive points of one sine.
                w.Write(CShort(10000 * Math.Sin(i / 10.0)))
            Next
        End Using
        Return file
    End Function

    <Fact>
    Public Sub DecodesAWavTo16BitWithItsRateChannelsAndLength()
        Dim output As String = Path.Combine(dir, "out.wav")
        ' 22050 Hz stereo with 5000 frames must come back at the same rate, channels and exact
        ' frame count at 16 bits, so decoding may neither resample nor drop samples.
        Assert.True(New cDecoder().initDecoder(WriteWav("in.wav", 22050, 2, 5000), output))
        Assert.Equal(New Integer() {22050, 2, 16, 5000}, WavInfo(output))
    End Sub

    <Fact>
    Public Sub DecodesAnMp3()
        Dim output As String = Path.Combine(dir, "mp3.wav")
        Assert.True(New cDecoder().initDecoder(Data("tone.mp3"), output))
        Dim info() As Integer = WavInfo(output)
        ' MP3 decoding does not give back an exact sample count, so only rate, channels and bits
        ' are compared exactly and the length checked in a range.
        Assert.Equal(New Integer() {22050, 1, 16}, info.Take(3).ToArray())
        Assert.InRange(info(3), 9000, 14000)
    End Sub

    <Fact>
    Public Sub DecodesAPacMadeByEncodeLPAC()
        Dim pac As String = Path.Combine(dir, "in.pac")
        Dim output As String = Path.Combine(dir, "pac.wav")
        ' The .pac is made by EncodeLPAC in lpacHigh mode, and the round trip through initDecoder
        ' must restore 44100 Hz mono and all 3000 frames exactly.
        Assert.Equal(CInt(lpacEncoderReturn.enSuccessfull), EncodeLPAC(WriteWav("src.wav", 44100, 1, 3000), pac, 1, lpacCompMode.lpacHigh, 0, 0))
        Assert.True(New cDecoder().initDecoder(pac, output))
        Assert.Equal(New Integer() {44100, 1, 16, 3000}, WavInfo(output))
    End Sub

    <Fact>
    Public Sub LpacCodesForMissingAndForeignFiles()
        Dim output As String = Path.Combine(dir, "x.wav")
        ' The LPAC entry points report failures as return codes, so none of these three calls may
        ' throw.
        Assert.Equal(CLng(lpacDecoderReturn.deFileOpenFailed), modLPAC.DecoderLPAC(Path.Combine(dir, "none.pac"), output))
        Assert.Equal(CLng(lpacDecoderReturn.deDecodingFailed), modLPAC.DecoderLPAC(Data("tone.mp3"), output))
        Assert.Equal(CInt(lpacEncoderReturn.enEncodingFailed), EncodeLPAC(Data("tone.mp3"), output, 6, 1, 0, 0))
    End Sub

    ' The library's copies in a folder without the codec, loaded in a domain of their own.
    <Fact>
    Public Sub LpacCallsWithoutTheCodecGiveAFailureCode()
        ' Only the *.dll files are copied, so the new domain, whose ApplicationBase is this
        ' folder, sees the managed assemblies but not the codec.
        Dim bin As String = Directory.CreateDirectory(Path.Combine(dir, "nocodec")).FullName
        For Each f As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.dll")
            IO.File.Copy(f, Path.Combine(bin, Path.GetFileName(f)))
        Next
        ' A separate AppDomain is needed so assembly resolution starts from the copied folder;
        ' AppDomain.CreateDomain works only on .NET Framework.
        Dim domain As AppDomain = AppDomain.CreateDomain("nocodec", Nothing, New AppDomainSetup With {.ApplicationBase = bin})
        Try
            ' DoCallBack runs CallLpac in the other domain; its delegate returns nothing, so the
            ' codes come back through SetData and GetData.
            domain.DoCallBack(AddressOf CallLpac)
            Assert.Equal(CInt(lpacEncoderReturn.enEncoderConstructionFailed), CInt(domain.GetData("encode")))
            Assert.Equal(CLng(lpacDecoderReturn.deDecoderConstructionFaild), CLng(domain.GetData("decode")))
        Finally
            ' Unloading in Finally releases the domain and its copied assemblies even when an
            ' assertion fails.
            AppDomain.Unload(domain)
        End Try
    End Sub

    ''' <summary>
    ''' Shared so the delegate carries no test instance into the other domain; the relative file
    ''' names need not exist, since construction-failure codes are expected.
    ''' </summary>
    Private Shared Sub CallLpac()
        AppDomain.CurrentDomain.SetData("encode", EncodeLPAC("in.wav", "out.pac", 6, 1, 0, 0))
        AppDomain.CurrentDomain.SetData("decode", modLPAC.DecoderLPAC("in.pac", "out.wav"))
    End Sub

    <Fact>
    Public Sub DecodesAnM4aThroughTheEncoderFolder()
        Dim output As String = Path.Combine(dir, "m4a.wav")
        Assert.True(New cDecoder().initDecoder(Data("tone.m4a"), output))
        Dim info() As Integer = WavInfo(output)
        ' Channels (info(1)) are not asserted here, only rate, bits and an approximate length.
        Assert.Equal(22050, info(0))
        Assert.Equal(16, info(2))
        Assert.InRange(info(3), 9000, 14000)
    End Sub

    <Theory>
    <InlineData(".ogg")>
    <InlineData(".flac")>
    Public Sub DecodesWhatFfmpegMadeFromAWav(ByVal extension As String)
        Dim input As String = Path.Combine(dir, "in" & extension)
        Dim output As String = Path.Combine(dir, "ff.wav")
        ' ffmpeg picks the codec from the output extension, turning a 32000 Hz stereo 8000-frame
        ' WAV into Ogg or FLAC; its exit code is not checked, and a missing ffmpeg makes
        ' Process.Start throw.
        Using p As Process = Process.Start(New ProcessStartInfo("ffmpeg", String.Format("-nostdin -v error -i ""{0}"" ""{1}""", WriteWav("src.wav", 32000, 2, 8000), input)) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Assert.True(New cDecoder().initDecoder(input, output))
        Dim info() As Integer = WavInfo(output)
        Assert.Equal(New Integer() {32000, 2, 16}, info.Take(3).ToArray())
        ' 7000 to 9000 frames lets the lossy Ogg output differ in length from the 8000 source
        ' frames.
        Assert.InRange(info(3), 7000, 9000)
    End Sub

    ' A foreign extension and a broken .pac give False; a missing external tool throws. None leaves
    ' BASS initialised, so a WAV decodes after them.
    <Fact>
    Public Sub FailedDecodesLeaveBassFree()
        ' Each file holds the single character x, so none is valid audio for its extension.
        For Each name As String In New String() {"a.xyz", "a.pac", "a.shn"}
            IO.File.WriteAllText(Path.Combine(dir, name), "x")
        Next
        Assert.False(New cDecoder().initDecoder(Path.Combine(dir, "a.xyz"), Path.Combine(dir, "xyz.wav")))
        Assert.False(New cDecoder().initDecoder(Path.Combine(dir, "a.pac"), Path.Combine(dir, "pac.wav")))
        ' The missing-tool exception must surface from initDecoder itself rather than become
        ' False.
        Assert.Throws(Of FileNotFoundException)(Function() New cDecoder().initDecoder(Path.Combine(dir, "a.shn"), Path.Combine(dir, "shn.wav")))
        Assert.True(New cDecoder().initDecoder(WriteWav("in.wav", 8000, 1, 100), Path.Combine(dir, "out.wav")))
    End Sub

    <Fact>
    Public Sub SupportedFormatsListAacAndMp1()
        ' Entries are compared exactly after splitting on commas, so each must carry its leading
        ' dot and no spaces.
        Dim formats() As String = New cDecoder().GetDecoderSupportedFormats().Split(","c)
        Assert.Contains(".aac", formats)
        Assert.Contains(".mp1", formats)
        Assert.Contains(".mp2", formats)
    End Sub
End Class
