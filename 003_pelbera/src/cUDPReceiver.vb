Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Receives samples from a UDP (multicast) group: each datagram is one sample, its 28-byte header
''' and its body. Multicast connections have no server id, so ConnectionCreated reports 0.
''' </summary>
Friend Class cUDPReceiver
    Inherits cMediaReceiver

    ''' <summary>
    ''' 65536 bytes is more than the largest UDP payload, so the buffer never cuts a datagram short.
    ''' </summary>
    Private Const BUFFERSIZE As Integer = 65536

    Private receivesocket As Socket
    ''' <summary>
    ''' One buffer serves every receive. The next BeginReceive is issued only after the current
    ''' datagram has been copied out, so at most one receive writes into it at a time.
    ''' </summary>
    Private receivebuffer(BUFFERSIZE - 1) As Byte
    Private globaltimer As atstiming.MainTimer
    ''' <summary>
    ''' Set to 1 by the first closecore call. Connect resets it to 0 for each new connection.
    ''' </summary>
    Private closecounter As Integer

    Public Sub New(local As IPEndPoint, remote As IPEndPoint, timer As atstiming.MainTimer)

        localendpoint = local
        remoteendpoint = remote
        globaltimer = timer

    End Sub

    Public Overrides Sub Connect(group As Integer)

        connectiongroup = group
        closecounter = 0

        Try

            receivesocket = New Socket(localendpoint.AddressFamily, SocketType.Dgram, ProtocolType.Udp)
            ' ReuseAddress must be set before Bind for it to affect that bind, so other sockets
            ' can share the same local port.
            receivesocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
            receivesocket.Bind(localendpoint)

            ' An IPv4 address is multicast when its first byte is 224 to 239. For example, 239 is
            ' &HEF, which masks to &HE0. A unicast remote joins no group.
            If remoteendpoint.Address.IsIPv6Multicast Then
                receivesocket.SetSocketOption(SocketOptionLevel.IPv6, SocketOptionName.AddMembership, New IPv6MulticastOption(remoteendpoint.Address))
            ElseIf (remoteendpoint.Address.GetAddressBytes()(0) And &HF0) = &HE0 Then
                receivesocket.SetSocketOption(SocketOptionLevel.IP, SocketOptionName.AddMembership, New MulticastOption(remoteendpoint.Address, localendpoint.Address))
            End If

            connectedproperty = 1
            fireconnection(0)

            receivesocket.BeginReceive(receivebuffer, 0, BUFFERSIZE, SocketFlags.None, AddressOf receivecallback, receivesocket)

        Catch ex As Exception

            closecore()

        End Try

    End Sub

    Public Overrides Sub Close()

        closecore()

    End Sub

    Private Sub receivecallback(ar As IAsyncResult)

        Dim size As Integer
        Dim sample As MediaSample

        Try

            ' After Close, EndReceive throws, and the resulting closecore call returns at once.
            size = DirectCast(ar.AsyncState, Socket).EndReceive(ar)

        Catch ex As Exception

            closecore()

            Return

        End Try

        ' A datagram that is no whole sample is dropped.
        If size >= 28 Then

            sample = MediaSample.FromHeader(receivebuffer, SAMPLEMEDIATYPE.DATA, 0)

            ' The header's encryptsize must equal the received length. A 1028-byte datagram is
            ' passed on only if its header also says 1028.
            If sample IsNot Nothing AndAlso sample.encryptsize = size Then

                Array.Copy(receivebuffer, sample.samplebuffer, size)

                firesample(sample)

            End If

        End If

        Try

            receivesocket.BeginReceive(receivebuffer, 0, BUFFERSIZE, SocketFlags.None, AddressOf receivecallback, receivesocket)

        Catch ex As Exception

            closecore()

        End Try

    End Sub

    Private Sub closecore()

        ' Only the caller that swaps 0 for 1 goes on. The socket close and status 1 therefore
        ' happen once, even when Close and the receive callback race.
        If Threading.Interlocked.CompareExchange(closecounter, 1, 0) = 1 Then Return

        If receivesocket IsNot Nothing Then receivesocket.Close()

        connectedproperty = 0

        firestatus(1)

    End Sub

End Class
