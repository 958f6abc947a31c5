Module modLPAC

    Public Enum lpacJointStereoOption As Integer
        jsOFF = 0
        jsON = 1
    End Enum

    Public Enum lpacRandomAccessOption As Integer
        raOFF = 0
        raON = 1
    End Enum

    '//! LPAC 1.30 Compression levels.
    Public Enum lpacCompMode As Integer
        lpacFAST = 1
        lpacSimple = 2
        lpacMedium = 3
        lpacHigh = 4
        lpacExtraHigh = 5
    End Enum


    Public Enum lpacEncoderReturn As Integer
        enSuccessfull
        enEncoderConstructionFailed
        enFileOpenFailed
        enEncodingFailed
    End Enum

    ''' <summary>
    ''' cDecoder casts the DLL's return value to this enum, so the members must stay in this order
    ''' (0 to 4) to match its codes.
    ''' </summary>
    Public Enum lpacDecoderReturn As Integer
        deSuccessfull
        deCRCFaild
        deDecodingFailed
        deDecoderConstructionFaild
        deFileOpenFailed
    End Enum

    Structure lpacFormat

        '//! Ratio of the compression. 2 = 50% compression.
        Public Compression As Long
        '//! Joint stereo 1 means on otherwise off.
        Public JointStereo As Long
        '//! RandomAccess 1 means on otherwise off.
        Public RandomAccess As Long

    End Structure


    Declare Function EncodeWaveFile_dll Lib "lpac_codec_api.dll" Alias "EncodeWaveFile" ( _
                                               ByVal strInFile As String, _
                                               ByVal strOutFile As String, _
                                               ByVal Version As Integer, _
                                               ByVal CompMode As Integer, _
                                               ByVal Joint As Integer, _
                                               ByVal RA As Long _
                                            ) As Long
    ''' <summary>
    ''' Returns the DLL's raw result narrowed to Integer. If the call raises an error, On Error
    ''' Resume Next skips it and enEncoderConstructionFailed is returned.
    ''' </summary>
    Function EncodeLPAC(ByVal strInputFile As String, ByVal strOutputFile As String, ByVal Version As Integer, ByVal CompMode As Integer, ByVal JointStereo As Integer, ByVal RA As Integer) As Integer
        Dim lngResult As Long = lpacEncoderReturn.enEncoderConstructionFailed
        On Error Resume Next
        ' Whatever the caller passes, the DLL always receives version 6, so this argument has no
        ' effect.
        If Version <> 6 Then
            Version = 6
        End If
        lngResult = EncodeWaveFile_dll(strInputFile, strOutputFile, Version, CompMode, JointStereo, RA)
        Return lngResult

    End Function

    Declare Function DecodePacFile_dll Lib "lpac_codec_api.dll" Alias "DecodePacFile" ( _
                                               ByVal strInputFile As String, _
                                               ByVal strOutputFile As String) As Long

    ''' <summary>
    ''' If the DLL cannot be called, the error is skipped and deDecoderConstructionFaild is returned.
    ''' </summary>
    Function DecoderLPAC(ByVal strInputFile As String, ByVal strOutputFile As String) As Long
        Dim lngResult As Long = lpacDecoderReturn.deDecoderConstructionFaild
        On Error Resume Next
        lngResult = DecodePacFile_dll(strInputFile, strOutputFile)
        Return lngResult

    End Function


End Module
