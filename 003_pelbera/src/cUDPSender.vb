Imports System.Net.Sockets

''' <summary>
''' Sends samples on a UDP socket that has its destination (a multicast group): one datagram a
''' sample. With a media timer the samples are queued and sent on its clock, else at once.
''' </summary>
Friend Class cUDPSender
    Inherits cMediaSender

    ''' <summary>The largest UDP payload; a larger sample is not sent.</summary>
    Private Const MAXDATAGRAM As Integer = 65507

    Private sendersocket As Socket
    Private mediatimer As cMediaTimer
    Private mediacontext As Integer
    Private queue As New Queue(Of Byte())

    Public Sub New(socket As Socket, timer As cMediaTimer)

        sendersocket = socket
        mediatimer = timer
        connectedproperty = 1

        If mediatimer IsNot Nothing Then mediacontext = mediatimer.RegisterMediaInvoker2(Me, AddressOf sendqueued, Nothing, True)

    End Sub

    Public Overrides Function SendSample(sample As MediaSample) As Boolean

        If connectedproperty <> 1 OrElse sample.samplebuffer.Length > MAXDATAGRAM Then Return False

        If mediatimer Is Nothing Then Return sendcore(sample.samplebuffer)

        SyncLock queue
            queue.Enqueue(sample.samplebuffer)
        End SyncLock

        Return True

    End Function

    Private Sub sendqueued()

        Do
            Dim data As Byte()
            SyncLock queue
                If queue.Count = 0 Then Return
                data = queue.Dequeue()
            End SyncLock
            sendcore(data)
        Loop

    End Sub

    Private Function sendcore(data As Byte()) As Boolean

        Try

            sendersocket.Send(data, data.Length, SocketFlags.None)
            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    Public Overrides Sub Close()

        If mediatimer IsNot Nothing Then mediatimer.UnregisterMediaInvoker2(mediacontext)

        connectedproperty = 0

        sendersocket.Close()

    End Sub

End Class
