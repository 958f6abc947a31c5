' Stand-in for BASS.NET's Misc.WaveWriter: writes the float samples of a Bass stream as a PCM WAV
' file with the stream's rate and channels.
Namespace Misc
    Public Class WaveWriter
        Private ReadOnly writer As IO.BinaryWriter
        Private ReadOnly bits As Integer
        Private dataBytes As Integer

        Public Sub New(ByVal fileName As String, ByVal stream As Integer, ByVal bitsPerSample As Integer, ByVal rewrite As Boolean)
            Dim s As Bass.Stream = Bass.GetStream(stream)
            bits = bitsPerSample
            writer = New IO.BinaryWriter(New IO.FileStream(fileName, If(rewrite, IO.FileMode.Create, IO.FileMode.CreateNew)))
            writer.Write(Text.Encoding.ASCII.GetBytes("RIFF"))
            writer.Write(0)
            writer.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            writer.Write(16)
            writer.Write(CShort(1))
            writer.Write(CShort(s.Channels))
            writer.Write(s.Rate)
            writer.Write(s.Rate * s.Channels * bits \ 8)
            writer.Write(CShort(s.Channels * bits \ 8))
            writer.Write(CShort(bits))
            writer.Write(Text.Encoding.ASCII.GetBytes("data"))
            writer.Write(0)
        End Sub

        ''' <summary>Writes length bytes' worth of float samples, converted to the file's sample size.</summary>
        Public Function Write(ByVal buffer() As Single, ByVal length As Integer) As Boolean
            For i As Integer = 0 To length \ 4 - 1
                Dim v As Double = Math.Max(-1.0, Math.Min(1.0, buffer(i)))
                Select Case bits
                    Case 8 : writer.Write(CByte(Math.Round(v * 127) + 128))
                    Case 16 : writer.Write(CShort(Math.Round(v * 32767)))
                End Select
            Next
            dataBytes += (length \ 4) * (bits \ 8)
            Return True
        End Function

        ''' <summary>Fills in the header's sizes and closes the file.</summary>
        Public Sub Close()
            writer.Seek(4, IO.SeekOrigin.Begin)
            writer.Write(36 + dataBytes)
            writer.Seek(40, IO.SeekOrigin.Begin)
            writer.Write(dataBytes)
            writer.Close()
        End Sub
    End Class
End Namespace
