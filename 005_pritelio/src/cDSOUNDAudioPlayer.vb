Imports System.Threading
Imports atscommon
Imports atsmpegviewer
Imports atsobservercommon

<System.Security.SuppressUnmanagedCodeSecurity()> _
Public Class cDSOUNDAudioPlayer
    Private Const QUEUESIZE As Integer = 16
    ' core elements...
    Private audioplayer As Cmpegplayer
    ' mpeg audio is a stream type codec, while pcm is sample based, so in order
    ' to use mpeg renderer, we need to manage the start/stop of the renderer
    ' thread ourselves, and know when to start the codec...
    Private audiosubtype As AudioSubTypeEnum
    Private audiosamplesize As Integer
    Private audiostatus As Boolean
    Private leftvolumelevel As Integer, rightvolumelevel As Integer

    ' now the playthread stuff...
    Private playthread As Thread

    Private playdataqueue As New Queue(Of Byte())(QUEUESIZE)
    Private playsizequeue As New Queue(Of Integer)(QUEUESIZE)
    Private playhandle As New ManualResetEvent(False)
    Private exithandle As New ManualResetEvent(False)
    Private queuehandle As New AutoResetEvent(True)
    Private threadrunning As Boolean

    Private decryptor As cCrypt
    Private keyhandle As New AutoResetEvent(True)

    Public Sub New()
        audioplayer = New CmpegplayerClass()

        If UBound(galvefen.admin.aeskey) > -1 Then
            decryptor = New cCrypt(galvefen.admin.aeskey)
        End If
    End Sub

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
        If Not threadrunning Then
            playhandle.Reset()
            exithandle.Reset()
            playthread = New Thread(AddressOf Me.playthreadwork)
            playthread.Start()
            threadrunning = True
        End If

        queuehandle.WaitOne()

        ' we will just skip anything that won't fit, the consumer thread
        ' will drain the queue..
        If playdataqueue.Count = QUEUESIZE Then
            queuehandle.Set()
            Return
        End If

        playdataqueue.Enqueue(sampledata)
        playsizequeue.Enqueue(samplesize)
        playhandle.Set()

        ' all done...
        queuehandle.Set()
    End Sub

    Public Sub SetVolume(ByVal leftlevel As Integer, ByVal rightlevel As Integer)
        leftvolumelevel = leftlevel
        rightvolumelevel = rightlevel

        If audiostatus Then
            audioplayer.SetVolume(leftvolumelevel, rightvolumelevel)
        End If
    End Sub

    Public Sub Close()
        If threadrunning Then
            exithandle.Set()
            playthread.Join()
            threadrunning = False
        End If

        queuehandle.WaitOne()
        playdataqueue.Clear()
        playsizequeue.Clear()
        playhandle.Reset()
        queuehandle.Set()

        closecore()
    End Sub

    Public Sub Reset()
        queuehandle.WaitOne()
        playdataqueue.Clear()
        playsizequeue.Clear()
        playhandle.Reset()
        queuehandle.Set()

        If audiostatus Then
            audioplayer.Reset()
        End If
    End Sub

    Private Sub playthreadwork()
        Dim sampledata As Byte(), samplesize As Integer
        Dim waithandles As ManualResetEvent() = New ManualResetEvent(1) {exithandle, playhandle}, ev As Integer

        Do
            ev = WaitHandle.WaitAny(waithandles)

            If ev = 0 Then
                ' get out - we must be canceled...
                Exit Do
            End If

            queuehandle.WaitOne()

            ' dequeue a frame...
            If playdataqueue.Count > 0 Then
                sampledata = playdataqueue.Dequeue()
                samplesize = playsizequeue.Dequeue()
                If playdataqueue.Count = 0 Then
                    playhandle.Reset()
                End If
            Else
                sampledata = Nothing
            End If

            queuehandle.Set()

            ' is there something to render?
            If Not sampledata Is Nothing Then
                renderaudiosamplecore(sampledata, samplesize)
            End If
        Loop
    End Sub

    Private Sub renderaudiosamplecore(ByVal sampledata As Byte(), ByVal samplesize As Integer)
        Dim samplesignature As UShort = BitConverter.ToUInt16(sampledata, 0)
        Dim subtype As AudioSubTypeEnum = sampledata(2)
        Dim pts As Long = BitConverter.ToInt64(sampledata, 6)
        Dim ulength As UInteger = BitConverter.ToInt32(sampledata, 14)
        Dim framelength As Short = BitConverter.ToInt16(sampledata, 26)
        Dim encrypted As Boolean, samples As Byte(), decryptedsample As Byte(), decryptedsamplesize As Integer
        Dim reopen As Boolean
        Dim result As Integer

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
                keyhandle.Set()
                Exit Sub
            End If
            decryptedsample = decryptor.DecryptSampleData(sampledata, samplesize, ulength)
            keyhandle.Set()
            If decryptedsample Is Nothing Then Exit Sub
            If ulength < 28 OrElse ulength > decryptedsample.Length Then Exit Sub
            samples = decryptedsample
            decryptedsamplesize = ulength
        End If

        ' it it continuous with the current format...
        ' see if anything changed with respect the the last sample...
        If subtype <> audiosubtype Then reopen = True
        If decryptedsamplesize <> audiosamplesize Then
            If (subtype >= AudioSubTypeEnum.PCM_MONO_22KHZ) And (subtype <= AudioSubTypeEnum.PCM_MONO_48KHZ) Then
                ' PCM sample rate mismatch is handled on a per sample basis...
            Else
                reopen = True
            End If
        End If
        If reopen Then
            ' we need to switch over to a different format...
            closecore()
            audiosubtype = subtype
            audiosamplesize = decryptedsamplesize

            opencore()
            If audiostatus Then
                audioplayer.SetVolume(leftvolumelevel, rightvolumelevel)
            Else
                ' open failed: clear state so the next sample tries to open again
                audiosubtype = 0
                audiosamplesize = 0
            End If
        End If

        ' skip rendering while the decoder is not open
        If Not audiostatus Then Exit Sub

        'continue rendering the sample...
        result = audioplayer.RenderMPEGAudioSample(framelength, samples, decryptedsamplesize - 28, 28, pts, 0, 1)

        ' clean it up...
        GC.KeepAlive(sampledata)
    End Sub

    Private Sub opencore()
        ' here we need to determine what to open: PCM?, or one of
        ' the supported MPEG streams...

        ' set it all up...
        Dim substreamlength As Integer
        Dim subtype As Integer
        Select Case audiosubtype
            Case AudioSubTypeEnum.AAC_LC_STEREO
                subtype = 10005
                substreamlength = audiosamplesize - 28
            Case AudioSubTypeEnum.AC3_STEREO
                subtype = 495
                substreamlength = audiosamplesize - 28
            Case AudioSubTypeEnum.AC3_MONO
                substreamlength = audiosamplesize - 28
                subtype = 496
            Case AudioSubTypeEnum.AC3_51
                substreamlength = audiosamplesize - 28
                subtype = 751
            Case AudioSubTypeEnum.AC351_AC3_STEREO
                substreamlength = audiosamplesize - 28
                subtype = 1007
            Case AudioSubTypeEnum.PCM_MONO_22KHZ To AudioSubTypeEnum.PCM_MONO_48KHZ
                subtype = 255
                ' this pcm is for SDMV..
                substreamlength = 0
            Case Else
                ' currently not supported type...
                Exit Sub
        End Select

        Dim result As Integer = audioplayer.Open(subtype, audiosubtype, substreamlength, 0)

        audiostatus = (result = 0)
    End Sub

    Private Sub closecore()
        audioplayer.Close()
        audiosubtype = Nothing
        audiosamplesize = 0
        audiostatus = False
    End Sub

End Class
