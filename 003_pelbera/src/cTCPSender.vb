' Sends media samples over an already connected TCP socket, either synchronously or through an
' atscomm.cSocketSender queue, and closes itself when the peer goes quiet. A receive loop discards
' incoming bytes, but each read pushes a one-shot 240-second timer forward. If that timer fires,
' or a receive fails or returns zero bytes, closecore tears everything down once and reports the
' connection id through the disconnect handler. In asynchronous mode, per-type counters of queued
' samples rise before queuing and fall on completion or on a failed queue call, and video is
' dropped when too many are pending.
Imports System.Net.Sockets
Imports atscommon
Friend Class cTCPSender
    Inherits cMediaSender

    Private Const BUFFERSIZE As Integer = 4096
    Private Const KEEPALIVE As Integer = 240000

    Private sendersocket As Socket
    Private sendersynchronous As Boolean
    Private socketsender As atscomm.cSocketSender

    Private samplecountvideo As Integer
    Private samplecountaudio As Integer

    Private receivebuffer(BUFFERSIZE - 1) As Byte

    Private keepalivetimer As Threading.Timer

    ''' <summary>
    ''' Both events start set and act as locks: WaitOne enters and Set leaves. samplehandle guards
    ''' the counters, and timerhandle stops the timer from being disposed while receivecallback
    ''' reschedules it.
    ''' </summary>
    Private samplehandle As New Threading.AutoResetEvent(True)
    Private timerhandle As New Threading.AutoResetEvent(True)
    Private closecounter As Integer

    Public Sub New(socket As Socket, synchronous As Boolean, id As Long, ondisconnected As Action(Of cMediaSender, Long))

        connectedproperty = 1

        sendersocket = socket
        sendersynchronous = synchronous
        connectionid = id
        ondisconnectedhandler = ondisconnected

        socketsender = New atscomm.cSocketSender(sendersocket, SocketType.Stream)
        AddHandler socketsender.AsyncResult, AddressOf samplesenderasyncresulthandler

        ' One-shot with period -1; receivecallback re-arms it on each read, so it fires only after
        ' 240 seconds with no incoming data.
        keepalivetimer = New Threading.Timer(AddressOf keepalivecallback, Nothing, KEEPALIVE, -1)

        Try

            sendersocket.BeginReceive(receivebuffer, 0, BUFFERSIZE, SocketFlags.None, AddressOf receivecallback, sendersocket)

        Catch ex As Exception

            ' If the first receive cannot start, the connection closes at once, and ondisconnected
            ' is invoked before the constructor returns.
            closecore()

        End Try

    End Sub

    Public Overrides Sub Close()

        closecore()

    End Sub

    Public Overrides Function SendSample(sample As MediaSample) As Boolean

        If connectedproperty <> 1 Then Return False

        If sendersynchronous Then

            Return syncsendcore(sample.samplebuffer, sample.samplebuffer.Length)

        Else

            Return asyncsendcore(sample.samplebuffer, sample.samplebuffer.Length)


        End If

    End Function

    Private Function syncsendcore(data() As Byte, datasize As Integer) As Boolean

        Return socketsender.SendSync(data, datasize)

    End Function

    Private Function asyncsendcore(data() As Byte, datasize As Integer) As Boolean

        Dim queuelimit As Integer
        Dim mediatype As SAMPLEMEDIATYPE
        Dim ok As Boolean

        queuelimit = Me.bufferextracount
        ' Byte 3 of the sample gives the media type. It is passed to SendAsync as user data, and
        ' samplesenderasyncresulthandler turns that user data back into a type to decrement.
        mediatype = CType(data(3), SAMPLEMEDIATYPE)

        samplehandle.WaitOne()

        ' Video is dropped only when bufferbasecount is below bufferextracount and that many video
        ' samples are already counted. With base 5 and extra 10, a sixth pending video sample
        ' returns False, while audio is still queued.
        If Me.bufferbasecount < Me.bufferextracount AndAlso mediatype = SAMPLEMEDIATYPE.VIDEO AndAlso samplecountvideo >= bufferbasecount Then

            samplehandle.Set()

            Return False

        End If

        ' increment the number of samples for the requested media type
        Select Case mediatype

            Case SAMPLEMEDIATYPE.VIDEO

                samplecountvideo += 1

            Case SAMPLEMEDIATYPE.AUDIO

                samplecountaudio += 1

        End Select

        samplehandle.Set()

        ok = socketsender.SendAsync(data, datasize, queuelimit, CInt(mediatype), -1)

        If Not ok Then

            ' reset the counter for this media type
            decrementcounter(mediatype)

        End If

        Return ok

    End Function

    Private Sub receivecallback(ar As IAsyncResult)

        Dim bytes As Integer

        Try

            bytes = sendersocket.EndReceive(ar)

        Catch ex As Exception

            closecore()

            Return

        End Try

        If bytes = 0 Then

            closecore()

            Return

        End If

        timerhandle.WaitOne()

        ' Checked under timerhandle because closecore disposes the timer and sets it to Nothing.
        If keepalivetimer IsNot Nothing Then keepalivetimer.Change(KEEPALIVE, -1)

        timerhandle.Set()

        Try

            sendersocket.BeginReceive(receivebuffer, 0, BUFFERSIZE, SocketFlags.None, AddressOf receivecallback, sendersocket)

        Catch ex As Exception

            closecore()

        End Try

    End Sub

    Private Sub closecore()

        ' closecounter is never reset, so a sender closes only once and cannot be reused.
        If Threading.Interlocked.CompareExchange(closecounter, 1, 0) = 1 Then Return

        RemoveHandler socketsender.AsyncResult, AddressOf samplesenderasyncresulthandler

        Try

            sendersocket.Shutdown(SocketShutdown.Both)

        Catch ex As Exception

        End Try

        sendersocket.Close()

        socketsender.Close()

        connectedproperty = 0

        timerhandle.WaitOne()
        keepalivetimer.Change(-1, -1)
        keepalivetimer.Dispose()
        keepalivetimer = Nothing
        timerhandle.Set()

        If ondisconnectedhandler IsNot Nothing Then

            ondisconnectedhandler.Invoke(Me, connectionid)

        End If

    End Sub

    ''' <summary>
    ''' Only video and audio counters are touched, which matches what asyncsendcore increments, so
    ''' each pair of calls stays balanced.
    ''' </summary>
    Private Sub decrementcounter(mediatype As SAMPLEMEDIATYPE)

        samplehandle.WaitOne()

        Select Case mediatype

            Case SAMPLEMEDIATYPE.VIDEO

                samplecountvideo -= 1

            Case SAMPLEMEDIATYPE.AUDIO

                samplecountaudio -= 1

        End Select

        samplehandle.Set()


    End Sub

    Private Sub samplesenderasyncresulthandler(userdata As Integer)

        decrementcounter(CType(userdata, SAMPLEMEDIATYPE))

    End Sub

    Private Sub keepalivecallback(state As Object)

        closecore()

    End Sub

End Class
