' Plays network audio samples through one AudioMJPEGPlayer output, decrypting encrypted samples
' with the keys from SetKeys. The output is reopened whenever a sample's subtype differs from the
' one open. SetKeys and RenderAudioSample share the decryptor under keyhandle. Volume levels are
' stored so that they are applied again after each reopen.
Imports System.Threading
Imports atscommon
Imports atscomm

Public Class ManagedAudioMJPEGPlayer
    Private audioplayer As New AudioMJPEGPlayer()
    Private audiosubtype As Short
    Private audioopen As Boolean
    Private audiostatus As Boolean
    Private leftvolumelevel, rightvolumelevel As Integer
    Private decryptor As cCrypt
    ''' <summary>
    ''' Created signalled, so each WaitOne/Set pair works as a lock around decryptor; every path
    ''' after WaitOne must call Set, including the early return when no decryptor is set.
    ''' </summary>
    Private keyhandle As New AutoResetEvent(True)
    Const UNSYNCAUDIOSAMPLEDATASIZE As Integer = 240

    Public Sub Dispose()
        audioplayer.Dispose()
    End Sub

    Public Sub SetKeys(key128() As Byte, key192() As Byte, key256() As Byte)
        keyhandle.WaitOne()
        ' UBound of an empty array is -1, so an empty key128 clears decryptor, and encrypted
        ' samples are then dropped.
        If UBound(key128) > -1 Then
            decryptor = New cCrypt(key128, key192, key256, False)
        Else
            decryptor = Nothing
        End If
        keyhandle.Set()
    End Sub

    Public Sub RenderAudioSample(sample As MediaSample)
        Dim count As Integer
        If sample.encryptionstatus > 0 Then
            keyhandle.WaitOne()
            If decryptor Is Nothing Then
                keyhandle.Set()
                Return
            End If
            Dim audiobuffer As Byte() = decryptor.DecryptSampleData(sample.samplebuffer, sample.encryptsize, sample.datasize)
            keyhandle.Set()
            If audiobuffer Is Nothing Then
                Return
            End If
            ' The sample is marked plain and encryptsize becomes datasize, because the render call
            ' below passes encryptsize as the byte count.
            sample.encryptionstatus = 0
            sample.samplebuffer = audiobuffer
            sample.encryptsize = sample.datasize
        End If
        ' audiosubtype starts at 0 and Close resets it to 0, so the first sample with a nonzero
        ' subtype after a close reopens the output.
        If sample.mediasubtype <> audiosubtype Then
            Close()
            audiosubtype = sample.mediasubtype
            count = audioplayer.OpenOut(audiosubtype, UNSYNCAUDIOSAMPLEDATASIZE)
            audioopen = True
            ' Only a 0 from OpenOut counts as success. audioopen stays True either way, so Close
            ' still calls CloseOut.
            audiostatus = (count = 0)
            If audiostatus Then
                audioplayer.SetVolume(leftvolumelevel, rightvolumelevel)
            End If
        End If
        If audiostatus Then
            count = audioplayer.RenderAudioSample(sample.samplebuffer, sample.encryptsize)
        End If
    End Sub

    Public Sub SetVolume(leftlevel As Integer, rightlevel As Integer)
        leftvolumelevel = leftlevel
        rightvolumelevel = rightlevel
        If audiostatus Then
            audioplayer.SetVolume(leftvolumelevel, rightvolumelevel)
        End If
    End Sub

    Public Sub Close()
        If Not audioopen Then
            Return
        End If
        audioplayer.CloseOut()
        audiosubtype = 0
        audiostatus = False
        audioopen = False
    End Sub
    Public Sub Reset()
        If Not audiostatus Then
            Return
        End If
        audioplayer.Reset()
    End Sub
End Class
