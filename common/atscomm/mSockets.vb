Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Module mSockets

    ''' <summary>A dual-mode IPv6 socket (IPv4 peers mapped) or a plain IPv4 one.</summary>
    Public Function CreateSocket(dualmode As Boolean, protocol As ProtocolType) As Socket
        Dim type = If(protocol = ProtocolType.Udp, SocketType.Dgram, SocketType.Stream)
        If dualmode AndAlso Socket.OSSupportsIPv6 Then
            Dim result As New Socket(AddressFamily.InterNetworkV6, type, protocol)
            result.DualMode = True
            Return result
        End If
        Return New Socket(AddressFamily.InterNetwork, type, protocol)
    End Function

    Public Function MapToIPv6(address As IPAddress) As IPAddress
        Return address.MapToIPv6()
    End Function

End Module

''' <summary>
''' Sends whole buffers on a connected socket, waiting (SendSync) or queued (SendAsync); each
''' queued send raises AsyncResult with its userdata when it is done.
''' </summary>
Public Class cSocketSender

    Public Event AsyncResult(userdata As Integer)
    Private sendsocket As Socket
    Private pending As Integer
    Private closed As Boolean

    Public Sub New(socket As Socket, type As SocketType)
        sendsocket = socket
    End Sub

    Public Function SendSync(data As Byte(), size As Integer) As Boolean
        If closed Then Return False
        Try
            Dim done As Integer
            Do While done < size
                done += sendsocket.Send(data, done, size - done, SocketFlags.None)
            Loop
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Queues a send; refused when queuelimit sends (if above 0) are still pending. timeout is
    ''' the socket's send timeout in ms, -1 to keep it.
    ''' </summary>
    Public Function SendAsync(data As Byte(), size As Integer, queuelimit As Integer, userdata As Integer, timeout As Integer) As Boolean
        If closed Then Return False
        If queuelimit > 0 AndAlso Interlocked.Increment(pending) > queuelimit Then
            Interlocked.Decrement(pending)
            Return False
        ElseIf queuelimit <= 0 Then
            Interlocked.Increment(pending)
        End If
        Try
            If timeout >= 0 Then sendsocket.SendTimeout = timeout
            sendsocket.BeginSend(data, 0, size, SocketFlags.None, AddressOf sendcallback, userdata)
            Return True
        Catch ex As Exception
            Interlocked.Decrement(pending)
            Return False
        End Try
    End Function

    Private Sub sendcallback(ar As IAsyncResult)
        Try
            sendsocket.EndSend(ar)
        Catch ex As Exception
        End Try
        Interlocked.Decrement(pending)
        If Not closed Then RaiseEvent AsyncResult(CInt(ar.AsyncState))
    End Sub

    Public Sub Close()
        closed = True
    End Sub

End Class
