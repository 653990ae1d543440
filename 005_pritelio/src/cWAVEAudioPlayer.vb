Imports System.Threading
Imports atscommon
Imports atsaudio
Imports atsobservercommon

<System.Security.SuppressUnmanagedCodeSecurity()> _
Public Class cWAVEAudioPlayer
    ''' <summary>
    ''' Block size handed to OpenOut each time the output is reopened; it does not depend on the
    ''' size of the incoming samples.
    ''' </summary>
    Private Const UNSYNCAUDIOSAMPLEDATASIZE As Integer = 240
    ' core elements...
    Private audioplayer As CAudioPlayer
    ''' <summary>
    ''' Subtype the output is currently open for; a sample with a different subtype makes the output
    ''' close and reopen, and Close resets this to the enum's default value.
    ''' </summary>
    Private audiosubtype As AudioSubTypeEnum
    ''' <summary>
    ''' Becomes True once OpenOut has been attempted, even if it failed, so Close still calls
    ''' CloseOut.
    ''' </summary>
    Private audioopen As Boolean
    ''' <summary>
    ''' True only when the last OpenOut returned 0; rendering, volume changes and Reset are all
    ''' skipped while it is False.
    ''' </summary>
    Private audiostatus As Boolean
    ''' <summary>
    ''' The last requested levels are kept so they can be applied again right after a reopen.
    ''' </summary>
    Private leftvolumelevel As Integer, rightvolumelevel As Integer

    Private decryptor As cCrypt
    ''' <summary>
    ''' Created signaled, so it works as a lock: every access to decryptor takes it with WaitOne and
    ''' gives it back with Set.
    ''' </summary>
    Private keyhandle As New AutoResetEvent(True)

    Public Sub New()
        audioplayer = New CAudioPlayerClass()
        If UBound(galvefen.admin.aeskey) > -1 Then
            decryptor = New cCrypt(galvefen.admin.aeskey)
        End If
    End Sub

    ''' <summary>
    ''' Swaps the decryptor under the lock so a sample being decrypted never sees it change; an
    ''' empty key clears it, and encrypted samples are then dropped.
    ''' </summary>
    Public Sub UpdateKey(ByVal [key] As Byte())
        keyhandle.WaitOne()
        If UBound([key]) > -1 Then
            decryptor = New cCrypt([key])
        Else
            decryptor = Nothing
        End If
        keyhandle.Set()
    End Sub

    Public Sub RenderAudioSample(ByVal sampledata As Byte(), ByVal samplesize As Integer)
        If sampledata Is Nothing Then Exit Sub
        If samplesize = 0 Then Exit Sub

        ' Header fields are read at fixed offsets: signature at 0, subtype at 2, decrypted length
        ' at 14, so sampledata must hold at least 18 bytes.
        Dim samplesignature As UShort = BitConverter.ToUInt16(sampledata, 0)
        Dim subtype As AudioSubTypeEnum = sampledata(2)
        Dim ulength As UInteger = BitConverter.ToInt32(sampledata, 14)
        Dim encrypted As Boolean, samples As Byte(), decryptedsample As Byte(), decryptedsamplesize As Integer
        Dim result As Integer

        ' Only the two known signatures go on; any other sample is silently discarded.
        Select Case samplesignature
            Case &HCCCC
                encrypted = False
            Case &HCCFC
                encrypted = True
            Case Else
                Exit Sub
        End Select

        If Not encrypted Then
            samples = sampledata
            decryptedsamplesize = samplesize
        Else
            keyhandle.WaitOne()
            If decryptor Is Nothing Then
                ' The lock has to be released on this early exit too, or the next UpdateKey or
                ' encrypted sample would block forever.
                keyhandle.Set()
                Exit Sub
            End If
            decryptedsample = decryptor.DecryptSampleData(sampledata, samplesize, ulength)
            keyhandle.Set()
            If decryptedsample Is Nothing Then Exit Sub
            ' The header length must fit inside the decrypted buffer; for example, a header length
            ' of 960 against a 480-byte result is dropped rather than read past the end.
            If ulength > decryptedsample.Length Then Exit Sub
            samples = decryptedsample
            decryptedsamplesize = ulength
        End If

        ' ok, see if something shanged...
        ' last params are just temp units, not related to anything else..
        ' so we upload pcm data which is one 'object' and then render the same fixed
        ' amount of samples always...
        If audiosubtype <> subtype Then
            ' whatever is the first thing (we should move that out to the deck init time, but
            ' for now...
            Close()
            audiosubtype = subtype

            ' A nonzero result leaves audiostatus False, so later samples of the same subtype are
            ' dropped without trying to open again.
            result = audioplayer.OpenOut(audiosubtype, UNSYNCAUDIOSAMPLEDATASIZE)
            audioopen = True
            audiostatus = (result = 0)
            If audiostatus Then audioplayer.SetVolume(leftvolumelevel, rightvolumelevel)
        End If

        If audiostatus Then
            result = audioplayer.RenderAudioSample(samples, decryptedsamplesize)
        End If

        ' clean it up...
        GC.KeepAlive(sampledata)
    End Sub

    Public Sub SetVolume(ByVal leftlevel As Integer, ByVal rightlevel As Integer)
        leftvolumelevel = leftlevel
        rightvolumelevel = rightlevel

        If audiostatus Then
            audioplayer.SetVolume(leftvolumelevel, rightvolumelevel)
        End If
    End Sub

    Public Sub Close()
        ' close whatever is open, if possible...
        If audioopen Then
            audioplayer.CloseOut()
            audiosubtype = Nothing
            audiostatus = False
            audioopen = False
        End If
    End Sub

    Public Sub Reset()
        If audiostatus Then
            audioplayer.Reset()
        End If
    End Sub
End Class
