' Stand-in for the BASS add-ons (BASS.NET's AddOn namespaces): FLAC, MPC, WV, APE, WMA, AC3, TTA
' and SPX are handed on to Debian's ffmpeg (see Bass.StreamCreateThroughFfmpeg). OFR (ffmpeg has no
' OptimFROG decoder) and MIDI (it needs a sound font) give 0, as BASS does for a file it has no
' decoder for.
Namespace AddOn.Flac
    Public NotInheritable Class BassFlac
        ''' <summary>
        ''' offset, length and flags are ignored and the whole file goes through ffmpeg, unlike
        ''' BASSFLAC, which decodes it itself and honours them.
        ''' </summary>
        Public Shared Function BASS_FLAC_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
            Return Bass.StreamCreateThroughFfmpeg(file)
        End Function
    End Class
End Namespace

Namespace AddOn.Mpc
    Public NotInheritable Class BassMpc
        Public Shared Function BASS_MPC_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
            Return Bass.StreamCreateThroughFfmpeg(file)
        End Function
    End Class
End Namespace

Namespace AddOn.Wv
    Public NotInheritable Class BassWv
        Public Shared Function BASS_WV_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
            Return Bass.StreamCreateThroughFfmpeg(file)
        End Function
    End Class
End Namespace

Namespace AddOn.Ape
    Public NotInheritable Class BassApe
        Public Shared Function BASS_APE_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
            Return Bass.StreamCreateThroughFfmpeg(file)
        End Function
    End Class
End Namespace

Namespace AddOn.Wma
    Public NotInheritable Class BassWma
        Public Shared Function BASS_WMA_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
            Return Bass.StreamCreateThroughFfmpeg(file)
        End Function
    End Class
End Namespace

Namespace AddOn.Ac3
    Public NotInheritable Class BassAc3
        Public Shared Function BASS_AC3_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
            Return Bass.StreamCreateThroughFfmpeg(file)
        End Function
    End Class
End Namespace

Namespace AddOn.Ofr
    Public NotInheritable Class BassOfr
        ''' <summary>
        ''' Always 0, so OptimFROG files never open here; the real BASSOFR add-on decodes them.
        ''' </summary>
        Public Shared Function BASS_OFR_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
            Return 0
        End Function
    End Class
End Namespace

Namespace AddOn.Tta
    Public NotInheritable Class BassTta
        Public Shared Function BASS_TTA_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
            Return Bass.StreamCreateThroughFfmpeg(file)
        End Function
    End Class
End Namespace

Namespace AddOn.Spx
    Public NotInheritable Class BassSpx
        Public Shared Function BASS_SPX_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
            Return Bass.StreamCreateThroughFfmpeg(file)
        End Function
    End Class
End Namespace

Namespace AddOn.Midi
    Public Class BASS_MIDI_FONT
        Public font As Integer
        Public preset As Integer
        Public bank As Integer

        Public Sub New(ByVal font As Integer, ByVal preset As Integer, ByVal bank As Integer)
            Me.font = font
            Me.preset = preset
            Me.bank = bank
        End Sub
    End Class

    Public NotInheritable Class BassMidi
        ''' <summary>
        ''' Always 0 here, where the real BASSMIDI opens MIDI files.
        ''' </summary>
        Public Shared Function BASS_MIDI_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag, ByVal freq As Integer) As Integer
            Return 0
        End Function

        ''' <summary>
        ''' Never loads a font: 0 for every file, where the real BASSMIDI returns a handle for a
        ''' font it can load.
        ''' </summary>
        Public Shared Function BASS_MIDI_FontInit(ByVal file As String) As Integer
            Return 0
        End Function

        Public Shared Function BASS_MIDI_FontFree(ByVal handle As Integer) As Boolean
            Return False
        End Function

        Public Shared Function BASS_MIDI_StreamSetFonts(ByVal handle As Integer, ByVal fonts() As BASS_MIDI_FONT, ByVal count As Integer) As Boolean
            Return False
        End Function
    End Class
End Namespace
