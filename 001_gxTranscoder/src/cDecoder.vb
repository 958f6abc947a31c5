' Decodes one audio file to a WAV file. initDecoder stores the source and destination paths in
' public fields and calls Decode, which picks a route by the lowercased extension. Formats that a
' BASS add-on can read are opened as decode streams and pulled through a WaveWriter. .pac goes
' through the LPAC DLL, and .shn, .m4a/.aac, .als, .rka and .tak go to command-line tools in the
' Encoder folder beside the executable, which write OutputFileName themselves. BASS is initialised
' at the start of each Decode and freed before it returns.
Imports Un4seen.Bass
Imports Un4seen.Bass.AddOn.Ac3
Imports Un4seen.Bass.AddOn.Midi
Imports Un4seen.Bass.AddOn.Flac
Imports Un4seen.Bass.AddOn.Mpc
Imports Un4seen.Bass.AddOn.Ape
Imports Un4seen.Bass.AddOn.Wv
Imports Un4seen.Bass.AddOn.Wma
Imports Un4seen.Bass.AddOn.Fx
Imports Un4seen.Bass.AddOn.Tta
Imports Un4seen.Bass.AddOn.Ofr
Imports Un4seen.Bass.AddOn.Spx
Imports Un4seen.Bass.Misc

Public Class cDecoder

    Public InputFileName As String
    Public OutputFileName As String
    Public Event Progress(ByVal intProgress As Integer)

    Public Function initDecoder(ByVal strsFile As String, ByVal strdFile As String) As Boolean
        ' Registers BASS.NET before any BASS call, which Decode makes right after.
        BassNet.Registration("registrant@company.example", "YOUR-BASS-REGISTRATION-KEY")
        Dim info As System.IO.FileInfo = My.Computer.FileSystem.GetFileInfo(strsFile)
        ' Decode and every tool wrapper read these fields rather than taking parameters.
        InputFileName = strsFile
        OutputFileName = strdFile
        Return Decode()
    End Function


    ''' <summary>
    ''' Writes to OutputFileName whatever argument is passed, calling DecodePacFile through the
    ''' import declared in modLPAC.
    ''' </summary>
    Function DecoderLPAC(ByVal strTempFile As String) As Boolean
        On Error Resume Next

        strTempFile = OutputFileName


        ' Only deSuccessfull returns True; every other result, and an error in the call, gives
        ' False.
        Select Case CType(DecodePacFile_dll(InputFileName, strTempFile), lpacDecoderReturn)
            Case lpacDecoderReturn.deCRCFaild
            Case lpacDecoderReturn.deDecoderConstructionFaild

            Case lpacDecoderReturn.deDecodingFailed

            Case lpacDecoderReturn.deSuccessfull
                Return True
            Case lpacDecoderReturn.deFileOpenFailed

        End Select

        Return False
    End Function

    ''' <summary>
    ''' Returns True as soon as Shell returns. The tool's exit code is not read.
    ''' </summary>
    Function DecoderSHN(ByVal strTempFile As String) As Boolean
        Dim strCMDLine As String
        Dim strToolCommand As String

        ' With error handling off, a Shell failure such as a missing executable throws out to
        ' Decode, whose Catch frees BASS.
        On Error GoTo 0
        strToolCommand = My.Application.Info.DirectoryPath & "\Encoder\Shortn32.exe -x "
        strTempFile = OutputFileName

        ' For input C:\a b.shn and output C:\a b.wav the command ends in -x "C:\a b.shn" "C:\a
        ' b.wav". The quotes keep paths with spaces as single arguments.
        strCMDLine = strToolCommand & """" & InputFileName & """ """ & strTempFile & """"
        Shell(strCMDLine, AppWinStyle.Hide, True)
        Return True
    End Function

    ''' <summary>
    ''' Same pattern as DecoderSHN with ofr.exe, which takes the destination after --output.
    ''' </summary>
    Function DecoderOFR(ByVal strTempFile As String) As Boolean
        Dim strCMDLine As String
        Dim strToolCommand As String

        On Error GoTo 0
        strToolCommand = My.Application.Info.DirectoryPath & "\Encoder\ofr.exe --decode --silent "
        strTempFile = OutputFileName

        strCMDLine = strToolCommand & """" & InputFileName & """ --output """ & strTempFile & """"
        Shell(strCMDLine, AppWinStyle.Hide, True)
        Return True
    End Function

    Function DecoderTAK(ByVal strTempFile As String) As Boolean

        Dim strCMDLine As String
        Dim strToolCommand As String = My.Application.Info.DirectoryPath & "\Encoder\takc.exe "
        strTempFile = OutputFileName
        strCMDLine = strToolCommand & "-d -wm0 -overwrite """ & InputFileName & """ """ & strTempFile & """"
        Shell(strCMDLine, AppWinStyle.Hide, True)

        Return True

    End Function

    Function DecoderALS(ByVal strTempFile As String) As Boolean

        Dim strCMDLine As String
        Dim strToolCommand As String = My.Application.Info.DirectoryPath & "\Encoder\mp4als.exe "
        strTempFile = OutputFileName
        strCMDLine = strToolCommand & "-x """ & InputFileName & """ """ & strTempFile & """"
        Shell(strCMDLine, AppWinStyle.Hide, True)

        Return True

    End Function

    Function DecoderRKA(ByVal strTempFile As String) As Boolean

        Dim strCMDLine As String
        Dim strToolCommand As String = My.Application.Info.DirectoryPath & "\Encoder\rkau.exe "
        strTempFile = OutputFileName
        ' The tool takes source then destination with no mode switch. The extra leading space only
        ' doubles a separator.
        strCMDLine = strToolCommand & " """ & InputFileName & """ """ & strTempFile & """"
        Shell(strCMDLine, AppWinStyle.Hide, True)

        Return True

    End Function

    Function DecoderTTA(ByVal strTempFile As String) As Boolean

        Dim strCMDLine As String
        Dim strToolCommand As String = My.Application.Info.DirectoryPath & "\Encoder\ttaenc.exe "
        strTempFile = OutputFileName
        strCMDLine = strToolCommand & " -d """ & InputFileName & """ -o """ & strTempFile & """"
        Shell(strCMDLine, AppWinStyle.Hide, True)

        Return True

    End Function

    Function DecoderM4A(ByVal strTempFile As String) As Boolean

        Dim strCMDLine As String
        Dim strToolCommand As String = My.Application.Info.DirectoryPath & "\Encoder\faad.exe "
        strTempFile = OutputFileName

        ' faad takes the output path through -o before the input, the reverse of the other tools'
        ' order.
        strCMDLine = strToolCommand & " -o """ & strTempFile & """ """ & InputFileName & """"
        Shell(strCMDLine, AppWinStyle.Hide, True)

        Return True
    End Function

    ''' <summary>
    ''' Returns False when BASS cannot start, the extension is not handled, a stream cannot be
    ''' opened or LPAC decoding fails. Otherwise it returns True once a stream has been written or
    ''' an external decoder has run.
    ''' </summary>
    Function Decode() As Boolean
        Dim myInfo As System.IO.FileInfo
        Dim myExt As String = ""
        Dim intFileSize As Long
        Dim intSampleRate As Integer
        Dim b As System.Guid
        Dim sBuffer() As Single
        Dim Handle As Integer
        Dim strOutputFile As String = ""
        Dim w As WaveWriter
        ' The MIDI branch's soundfont, freed with its stream.
        Dim sampleFont As Integer


        myInfo = My.Computer.FileSystem.GetFileInfo(InputFileName)
        ' Lowercased so that .MP3 and .mp3 match the same Case.
        myExt = LCase(myInfo.Extension)
        intFileSize = myInfo.Length
        ' BASS is initialised on device 0, the no-sound device, because audio is only read back
        ' from decode streams.
        intSampleRate = 44100

        ' Init fails if BASS is already initialised in this process, which is why every exit below
        ' frees it.
        If Not Bass.BASS_Init(0, intSampleRate, BASSInit.BASS_DEFAULT, IntPtr.Zero, b) Then Return False

        strOutputFile = OutputFileName

        ' A decoder that throws (an external tool that cannot be started) frees BASS before the
        ' error reaches the caller, so the next Decode can initialise again.
        Try
            ' Each BASS branch opens the whole file (offset 0, length 0) as a decode stream that
            ' is pulled with ChannelGetData instead of played. A failed open yields handle 0.
            Select Case myExt
                Case ".mp3", ".mp2", ".mp1", ".wav", ".aiff", ".ogg", ".aif"
                    ' BASS_SAMPLE_FLOAT makes this stream deliver 32-bit floats, matching the
                    ' Single buffer used below.
                    Handle = Bass.BASS_StreamCreateFile(InputFileName, 0, 0, BASSFlag.BASS_STREAM_DECODE Or BASSFlag.BASS_SAMPLE_FLOAT)

                Case ".flac"
                    Handle = BassFlac.BASS_FLAC_StreamCreateFile(InputFileName, 0, 0, BASSFlag.BASS_STREAM_DECODE)

                Case ".mpc", ".mpp", ".mp+"
                    Handle = BassMpc.BASS_MPC_StreamCreateFile(InputFileName, 0, 0, BASSFlag.BASS_STREAM_DECODE)

                Case ".wv"
                    Handle = BassWv.BASS_WV_StreamCreateFile(InputFileName, 0, 0, BASSFlag.BASS_STREAM_DECODE)

                Case ".ape", ".apl"
                    Handle = BassApe.BASS_APE_StreamCreateFile(InputFileName, 0, 0, BASSFlag.BASS_STREAM_DECODE)

                Case ".wma", ".wmv"
                    Handle = BassWma.BASS_WMA_StreamCreateFile(InputFileName, 0, 0, BASSFlag.BASS_STREAM_DECODE)

                Case ".ac3"
                    Handle = BassAc3.BASS_AC3_StreamCreateFile(InputFileName, 0, 0, BASSFlag.BASS_STREAM_DECODE)


                Case ".ofr", ".ofs"
                    Handle = BassOfr.BASS_OFR_StreamCreateFile(InputFileName, 0, 0, BASSFlag.BASS_STREAM_DECODE)


                Case ".tta"
                    Handle = BassTta.BASS_TTA_StreamCreateFile(InputFileName, 0, 0, BASSFlag.BASS_STREAM_DECODE)


                Case ".spx"
                    Handle = BassSpx.BASS_SPX_StreamCreateFile(InputFileName, 0, 0, BASSFlag.BASS_STREAM_DECODE)


                Case ".mid", ".midi"

                    ' A MIDI file holds no audio of its own. The soundfont loaded next supplies
                    ' the instrument samples that the stream renders.
                    Handle = BassMidi.BASS_MIDI_StreamCreateFile(InputFileName, 0, 0, BASSFlag.BASS_STREAM_DECODE, 0)

                    ' http://www.bass.radio42.com/help/html/3dbce5b0-608d-591c-4586-2c1afacf8743.htm

                    sampleFont = BassMidi.BASS_MIDI_FontInit("Chorium.SF2")

                    Dim midiFonts() As BASS_MIDI_FONT = _
                        {
                            New BASS_MIDI_FONT(sampleFont, -1, 0)
                        }

                    ' The fonts are attached before the first ChannelGetData, so every rendered
                    ' block uses them. The soundfont name is relative, so it is resolved against
                    ' the current directory.
                    BassMidi.BASS_MIDI_StreamSetFonts(Handle, midiFonts, midiFonts.Length)


                Case ".pac"

                    ' A failed decode leaves Handle at 0, so Decode frees BASS and returns False below.
                    If Not DecoderLPAC(strOutputFile) Then Exit Select
                    ' Jumps past the WaveWriter loop, because the LPAC DLL has already written
                    ' OutputFileName.
                    GoTo SkipStream

                Case ".shn"

                    DecoderSHN(strOutputFile)
                    ' The external tools write the WAV themselves. These branches go straight to
                    ' SkipStream and return True.
                    GoTo SkipStream

                Case ".m4a", ".aac"

                    DecoderM4A(strOutputFile)
                    GoTo SkipStream

                Case ".als"

                    DecoderALS(strOutputFile)
                    GoTo SkipStream

                Case ".rka"

                    DecoderRKA(strOutputFile)
                    GoTo SkipStream

                Case ".tak"

                    DecoderTAK(strOutputFile)
                    GoTo SkipStream

            End Select
        Catch
            Bass.BASS_Free()
            Throw
        End Try

        ' Extensions not listed above leave Handle at 0 and return False, as do a failed
        ' stream creation and a failed .pac decode.
        If Handle = 0 Then


            Bass.BASS_StreamFree(Handle)
            BassMidi.BASS_MIDI_FontFree(sampleFont)
            Bass.BASS_Free()

            Return False
        End If
        ' WaveWriter takes the sample rate and channel count from Handle and writes 16 bits per
        ' sample.
        w = New WaveWriter(OutputFileName, Handle, 16, True)


        ' VB array bounds are inclusive, so this holds 32769 Singles. Each read asks for 32768
        ' bytes, which is at most 8192 floats per call.
        sBuffer = New Single(32768) {}
        Dim int2Read As Integer
        ' A decode stream reports PLAYING until its data is used up, and then the loop ends.
        Do While Bass.BASS_ChannelIsActive(Handle) = BASSActive.BASS_ACTIVE_PLAYING
            int2Read = Bass.BASS_ChannelGetData(Handle, sBuffer, 32768)

            ' A result of 0, or -1 on error, writes nothing.
            If int2Read > 0 Then

                w.Write(sBuffer, int2Read)
            End If
        Loop
        ' Close completes the WAV file. It must run before the stream and BASS are freed.
        w.Close()
        Bass.BASS_StreamFree(Handle)
        Bass.BASS_Free()
SkipStream:
        ' Cleanup is reached both after a stream decode and from the external-decoder branches.
        ' Any exception here is swallowed, so it never changes the result.
        Try

            Bass.BASS_StreamFree(Handle)
            BassMidi.BASS_MIDI_FontFree(sampleFont)
            Bass.BASS_Free()


        Catch ex As Exception

        End Try
        ' strOutputFile was copied from OutputFileName before decoding, so the field keeps its
        ' original value.
        OutputFileName = strOutputFile

        Return True
    End Function
    ''' <summary>
    ''' Returns one comma-separated string of extensions, each with its leading dot.
    ''' </summary>
    Function GetDecoderSupportedFormats() As String
        Dim strDsF As String = ".mp3,.mp2,.mp1,.wav,.aiff,.ogg,.flac,.mpc,.mpp,.mp+,.wv,.aac,.m4a"
        strDsF = strDsF & ",.ape,.apl,.spx,.shn,.pac,.als,.ofr,.ofs"
        Return strDsF
    End Function
End Class
