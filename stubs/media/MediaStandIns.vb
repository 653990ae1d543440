' Stand-ins for the outside code the viewers and players drove through the native nortevio
' decoders, which no served package provides: the MPEG video codec (H.264, H.265, MPEG-4, AV1),
' the MPEG audio codec (MPEG layer 2 and 3, AAC, FLAC) and the sound device.

''' <summary>Stand-in for the MPEG video codec: every frame decodes to a black frame of the stream's size.</summary>
Friend Class MPEGVideoCodec

    Public videotype As SAMPLEVIDEOTYPE
    Public width As Integer
    Public height As Integer

    ''' <summary>Opens on a long media type (video type, width, height, bitrate).</summary>
    Public Sub New(mediatype As Byte())
        videotype = CType(BitConverter.ToInt32(mediatype, 0), SAMPLEVIDEOTYPE)
        width = BitConverter.ToInt32(mediatype, 4)
        height = BitConverter.ToInt32(mediatype, 8)
    End Sub

    Public Function Decode(size As Integer) As Bitmap
        If size <= 0 OrElse width <= 0 OrElse height <= 0 Then Return Nothing
        Dim frame As New Bitmap(width, height, Imaging.PixelFormat.Format32bppRgb)
        Using graphics = System.Drawing.Graphics.FromImage(frame)
            graphics.Clear(Color.Black)
        End Using
        Return frame
    End Function

End Class

''' <summary>Stand-in for the MPEG audio codec: every frame decodes to silence of the frame's length, 16-bit mono.</summary>
Friend Class MPEGAudioCodec

    Private framesamples As Integer

    Public Shared Function Open(layer As Integer) As MPEGAudioCodec
        Select Case layer
            Case 495, 496 : Return New MPEGAudioCodec With {.framesamples = 1152}
            Case 255, 751, 1007 : Return New MPEGAudioCodec With {.framesamples = 1024}
            Case 10005 : Return New MPEGAudioCodec With {.framesamples = 4096}
        End Select
        Return Nothing
    End Function

    Public Function Decode(size As Integer) As Byte()
        Return New Byte(If(size > 0, framesamples * 2, 0) - 1) {}
    End Function

End Class

''' <summary>Stand-in for the sound device: it takes the samples given to it and plays nothing.</summary>
Friend Class SoundDevice

    Private queued As Long
    Private leftvolume As Integer
    Private rightvolume As Integer

    Public Function Write(data As Byte(), offset As Integer, count As Integer) As Integer
        If count <= 0 Then Return 0
        queued += count
        Return count
    End Function

    Public Sub SetVolume(leftlevel As Integer, rightlevel As Integer)
        leftvolume = leftlevel
        rightvolume = rightlevel
    End Sub

    Public Sub Reset()
        queued = 0
    End Sub

End Class
