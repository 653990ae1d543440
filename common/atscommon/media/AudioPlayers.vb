Imports System.Runtime.InteropServices

''' <summary>
''' The audio player of MJPEG streams (it stands where nortevio.audio.mjpeg.dll was): it hands
''' the audio of each sample, after its header, to the sound device.
''' </summary>
Public Class AudioMJPEGPlayer
    Implements IDisposable

    Private device As SoundDevice

    Public Function OpenOut(subtype As Short, framesize As Integer) As Integer
        device = New SoundDevice
        Return 0
    End Function

    ''' <summary>Returns the bytes the device took.</summary>
    Public Function RenderAudioSample(data As Byte(), size As Integer) As Integer
        If device Is Nothing Then Return 0
        Return device.Write(data, 28, size - 28)
    End Function

    Public Sub SetVolume(leftlevel As Integer, rightlevel As Integer)
        device?.SetVolume(leftlevel, rightlevel)
    End Sub

    Public Sub Reset()
        device?.Reset()
    End Sub

    Public Sub CloseOut()
        device = Nothing
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseOut()
    End Sub

End Class

''' <summary>
''' The MPEG audio player and decoder (it stands where nortevio.audio.mpeg.dll was): it decodes
''' through MPEGAudioCodec and plays on the sound device or, opened with mode 1, hands the 16-bit
''' PCM out in unmanaged memory, valid until the next decode or Close.
''' </summary>
Public Class AudioMPEGPlayer
    Implements IDisposable

    Private codec As MPEGAudioCodec
    Private device As SoundDevice
    Private output As IntPtr
    Private outputsize As Integer

    ''' <summary>
    ''' layer: 495 MPEG layer 2, 496 layer 3, 751 and 1007 AAC, 255 AAC professional, 10005 FLAC;
    ''' mode 0 plays, 1 decodes only. Returns 0, or -1 for another layer.
    ''' </summary>
    Public Function Open(layer As Integer, subtype As Short, configsize As Integer, mode As Integer) As Integer
        Close()
        codec = MPEGAudioCodec.Open(layer)
        If codec Is Nothing Then Return -1
        If mode = 0 Then device = New SoundDevice
        Return 0
    End Function

    Public Sub RenderMPEGAudioSample(data As Byte(), size As Integer, offset As Integer, timestamp As Long)
        If codec Is Nothing OrElse device Is Nothing Then Return
        Dim pcm = codec.Decode(size)
        device.Write(pcm, 0, pcm.Length)
    End Sub

    Public Function RenderMPEGAudioSampleDec(flags As Integer, data As Byte(), size As Integer, offset As Integer, timestamp As Long, ByRef dataptr As Long, ByRef datasize As Integer) As Integer
        dataptr = 0
        datasize = 0
        If codec Is Nothing Then Return -1
        Dim pcm = codec.Decode(size)
        If pcm.Length = 0 Then Return 0
        If outputsize < pcm.Length Then
            freeoutput()
            output = Marshal.AllocHGlobal(pcm.Length)
            outputsize = pcm.Length
        End If
        Marshal.Copy(pcm, 0, output, pcm.Length)
        dataptr = output.ToInt64()
        datasize = pcm.Length
        Return 0
    End Function

    Public Sub SetVolume(leftlevel As Integer, rightlevel As Integer)
        device?.SetVolume(leftlevel, rightlevel)
    End Sub

    Public Sub Reset()
        device?.Reset()
    End Sub

    Public Sub Close()
        codec = Nothing
        device = Nothing
        freeoutput()
    End Sub

    Private Sub freeoutput()
        If output <> IntPtr.Zero Then Marshal.FreeHGlobal(output)
        output = IntPtr.Zero
        outputsize = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub

End Class
