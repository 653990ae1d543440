' Despite its base class, this opens an outgoing TCP connection, sends a short handshake holding
' the group number, and reads the peer's reply to learn a connection id. It raises
' ConnectionCreated with that id and then streams caller samples through a six-slot queue on its
' own thread. Connect starts the asynchronous chain of connectcallback, sendcallback and
' receivecallback, and parsecontroldata consumes the reply. Failures funnel into closecore, which
' stops the thread and closes the socket once, and the callers then set closehandle, which Close
' waits on. Bytes received after the reply are read only to notice disconnection.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class cTCPClientSender
    Inherits cMediaReceiver

    Private Const BUFFERSIZE As Integer = 512
    Private Const RANDOMSIZE As Integer = 16
    ''' <summary>
    ''' The reply is 16 leading bytes and then an 8-byte id, giving 24 bytes below security level 2.
    ''' At level 2 it is 40 bytes with the id at offset 32.
    ''' </summary>
    Private Const CONTROLSIZE1 As Integer = RANDOMSIZE + 8
    Private Const CONTROLSIZE2 As Integer = (RANDOMSIZE * 2) + 8

    ''' <summary>
    ''' Up to 6 samples wait to be sent; the first 16 reply bytes decide the security level.
    ''' </summary>
    Private Const FIFOSIZE As Integer = 6
    Private Const MASTERREADSIZE As Integer = 16

    Private Class cBytes
        Public bytes As Byte()
    End Class

    Private receivesocket As Socket
    Private receivebuffer(BUFFERSIZE - 1) As Byte

    Private controlflag As Boolean
    Private controlsecuritylevel As Integer = -1

    ''' <summary>
    ''' Handshake sent to the peer: 17 bytes with the group in the last byte, or 33 bytes when a
    ''' cloud server id is set.
    ''' </summary>
    Private controlsenddata(RANDOMSIZE) As Byte
    Private controlsendsize As Integer
    Private controlsent As Integer

    Private controlreceivedata(CONTROLSIZE2 - 1) As Byte
    Private controloffset As Integer

    ''' <summary>
    ''' Created signaled so that Close returns at once on an instance that never connected; Connect
    ''' resets it and each failure path sets it.
    ''' </summary>
    Private closehandle As New ManualResetEvent(True)
    ''' <summary>
    ''' Stays 0 until the first closecore of a connection, so the socket is closed only once;
    ''' Connect puts it back to 0.
    ''' </summary>
    Private closecounter As Integer

    Private queuehandle As New AutoResetEvent(True)
    Private threadhandle As New ManualResetEvent(False)
    Private sendhandle As New ManualResetEvent(False)
    Private waithandles(1) As ManualResetEvent

    Private sendthread As Thread
    Private firstsample As Integer
    Private lastsample As Integer = -1
    Private samplecount As Integer
    Private samplebuffer(FIFOSIZE - 1) As cBytes

    Public Sub New(ByVal address As IPAddress, ByVal port As Integer, ByVal cloudserverid As Short)
        remoteaddress = address
        remoteport = port
        remotecloudserverid = cloudserverid

        waithandles(0) = threadhandle
        waithandles(1) = sendhandle

        sendthread = New Thread(AddressOf sendthreadwork)
        sendthread.Start()
    End Sub

    Public Overrides Sub Connect(ByVal group As Integer)
        ' threadhandle being set means the last connection was torn down and its sender thread is
        ' ending. That thread is joined and the queue emptied before a fresh thread starts. On the
        ' first Connect the constructor's thread is still waiting, so nothing is restarted.
        If threadhandle.WaitOne(0) Then
            sendthread.Join()
            threadhandle.Reset()
            sendhandle.Reset()
            firstsample = 0
            lastsample = -1
            samplecount = 0
            sendthread = New Thread(AddressOf sendthreadwork)
            sendthread.Start()
        End If

        connectiongroup = group
        connectingproperty = 1

        closehandle.Reset()
        closecounter = 0

        receivesocket = atscomm.mSockets.CreateSocket(True, ProtocolType.Tcp)
        Try
            receivesocket.SendTimeout = 60000
        Catch ex As Exception
        End Try

        ' An IPv6 socket needs an IPv4 target in mapped form, and remoteaddress keeps the mapped
        ' value for later connects.
        If receivesocket.AddressFamily = AddressFamily.InterNetworkV6 AndAlso remoteaddress.AddressFamily = AddressFamily.InterNetwork Then remoteaddress = atscomm.mSockets.MapToIPv6(remoteaddress)
        remoteendpoint = New IPEndPoint(remoteaddress, remoteport)

        Dim connectfailed As Boolean
        Try
            receivesocket.BeginConnect(remoteendpoint, AddressOf connectcallback, receivesocket)
        Catch ex As Exception
            connectfailed = True
        End Try

        ' A connect that cannot even start is handled like a refused one: state is cleared, the
        ' socket is closed and closehandle is set.
        If connectfailed Then
            connectingproperty = 0
            closecore()
            closehandle.Set()
        End If
    End Sub

    ''' <summary>
    ''' closecore closes the socket, which makes a pending receive complete with an error. That
    ''' callback sets closehandle, which Close waits for after joining the sender.
    ''' </summary>
    Public Overrides Sub Close()
        closecore()

        sendthread.Join()
        closehandle.WaitOne()
    End Sub

    ''' <summary>
    ''' Returns -1 when not connected or when the queue already holds 6 samples, and 0 once the
    ''' sample is queued. The array is queued by reference, so the caller must not change it until
    ''' it has been sent.
    ''' </summary>
    Public Function SendSample(ByVal data As Byte()) As Integer
        If connectedproperty <> 1 Then Return -1

        Return asyncsendcore(data, 0, data.Length)
    End Function

    Private Function asyncsendcore(ByVal data As Byte(), ByVal dataoffset As Integer, ByVal datalength As Integer) As Integer
        queuehandle.WaitOne()

        If samplecount = FIFOSIZE Then
            queuehandle.Set()
            Return -1
        End If

        Dim newsample = lastsample + 1

        If newsample = FIFOSIZE Then newsample = 0
        If samplebuffer(newsample) Is Nothing Then samplebuffer(newsample) = New cBytes

        samplebuffer(newsample).bytes = data
        lastsample = newsample
        samplecount += 1

        sendhandle.Set()

        queuehandle.Set()

        Return 0
    End Function

    Private Sub connectcallback(ByVal ar As IAsyncResult)
        Dim currentsocket = DirectCast(ar.AsyncState, Socket)

        Dim connectfailed As Boolean
        Try
            currentsocket.EndConnect(ar)
        Catch ex As Exception
            connectfailed = True
        End Try

        If connectfailed Then
            connectingproperty = 0
            closecore()
            closehandle.Set()
            Return
        End If

        connectingproperty = 0
        connectedproperty = 1

        Dim offset = 0
        ' With a cloud server id the buffer grows to 33 bytes with the cloud header in the first
        ' 16, so the group moves from index 16 to index 32. The group passes through CByte, so it
        ' has to lie between 0 and 255.
        If remotecloudserverid > 0 Then
            ReDim controlsenddata(RANDOMSIZE * 2)
            fillclientclouddata(controlsenddata, 0, remotecloudserverid)
            offset = RANDOMSIZE
        End If

        controlsenddata(offset + RANDOMSIZE) = CByte(connectiongroup)
        controlsendsize = controlsenddata.Length

        Try
            ' Send errors here are ignored; a broken socket shows up through the receive path.
            currentsocket.BeginSend(controlsenddata, 0, controlsendsize, SocketFlags.None, AddressOf sendcallback, currentsocket)
        Catch ex As Exception
        End Try

        Try
            receivesocket.BeginReceive(receivebuffer, 0, BUFFERSIZE, SocketFlags.None, AddressOf receivecallback, receivesocket)
        Catch ex As Exception
            closecore()
            closehandle.Set()
        End Try
    End Sub

    Private Sub receivecallback(ByVal ar As IAsyncResult)
        Dim bytesreceived As Integer
        Dim currentsocket = DirectCast(ar.AsyncState, Socket)

        Try
            bytesreceived = currentsocket.EndReceive(ar)
        Catch ex As Exception
            closecore()
            closehandle.Set()
            Return
        End Try

        If bytesreceived > 0 Then
            If Not controlflag Then
                ' At most 40 reply bytes are kept; for example, with controloffset at 30 and 20
                ' new bytes, only 10 are copied. Bytes past the reply, and everything received
                ' after controlflag is set, are dropped.
                Dim controllength = Math.Min(CONTROLSIZE2 - controloffset, bytesreceived)
                Buffer.BlockCopy(receivebuffer, 0, controlreceivedata, controloffset, controllength)
                controloffset += controllength
                parsecontroldata()
            End If
        Else
            ' Zero bytes means the peer closed the connection.
            closecore()
            closehandle.Set()
            Return
        End If

        Try
            currentsocket.BeginReceive(receivebuffer, 0, BUFFERSIZE, SocketFlags.None, AddressOf receivecallback, receivesocket)
        Catch ex As Exception
            closecore()
            closehandle.Set()
        End Try
    End Sub

    Private Sub parsecontroldata()
        ' Nothing is decided until 16 bytes have arrived. If there are too few bytes for the
        ' chosen level, the call returns and waits for the next receive.
        If controloffset >= MASTERREADSIZE Then
            ' The level is inferred once per object and closecore does not reset it, so later
            ' connections reuse it.
            If controlsecuritylevel = -1 Then
                controlsecuritylevel = infersecuritylevel(controlreceivedata)
            End If
            Dim connectionid As Long

            Select Case controlsecuritylevel
                Case 2
                    If controloffset < CONTROLSIZE2 Then Exit Sub

                    connectionid = BitConverter.ToInt64(controlreceivedata, RANDOMSIZE * 2)

                Case Else
                    If controloffset < CONTROLSIZE1 Then Exit Sub

                    connectionid = BitConverter.ToInt64(controlreceivedata, MASTERREADSIZE)
            End Select

            ' The event is raised on the socket's callback thread.
            fireconnection(connectionid)
            controlflag = True
        End If
    End Sub

    Private Sub sendcallback(ByVal ar As IAsyncResult)
        Dim currentsocket = DirectCast(ar.AsyncState, Socket)

        Try
            controlsent += currentsocket.EndSend(ar)
        Catch ex As Exception
            Return
        End Try

        ' Partial sends continue from controlsent until the whole handshake has gone out.
        If controlsent < controlsendsize Then
            Try
                currentsocket.BeginSend(controlsenddata, controlsent, controlsendsize - controlsent, SocketFlags.None, AddressOf sendcallback, currentsocket)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub sendthreadwork()
        While True
            ' threadhandle comes first, so a close wins over pending samples. A failed Send tears
            ' the connection down and ends the thread; the next Connect starts it again.
            If WaitHandle.WaitAny(waithandles) = 0 Then
                Exit While
            End If

            Try
                ' The slot is read without the lock. samplecount is lowered only afterwards, so
                ' the producer cannot reuse the slot while it is being sent.
                receivesocket.Send(samplebuffer(firstsample).bytes, samplebuffer(firstsample).bytes.Length, SocketFlags.None)
            Catch ex As Exception
                closecore()
                closehandle.Set()
                Exit While
            End Try

            firstsample += 1
            If firstsample = FIFOSIZE Then firstsample = 0

            queuehandle.WaitOne()
            samplecount -= 1
            If samplecount = 0 Then sendhandle.Reset()
            queuehandle.Set()
        End While
    End Sub

    Private Sub closecore()
        ' Set before the once-only check so the sender thread stops even when another path has
        ' already closed the socket.
        threadhandle.Set()
        If Interlocked.CompareExchange(closecounter, 1, 0) = 1 Then Exit Sub

        If receivesocket IsNot Nothing Then
            Try
                receivesocket.Shutdown(SocketShutdown.Both)
            Catch ex As Exception
            End Try
            receivesocket.Close()
        End If

        connectedproperty = 0
        ' Clearing controlflag, controlsent and controloffset readies the handshake and reply
        ' parsing for the next connection.
        controlflag = False

        controlsent = 0
        controloffset = 0
    End Sub

    ''' <summary>
    ''' Checks for 0 and 1 at bytes 0 and 1 and for 1, 2, 3, 4 at bytes 12 to 15. If that pattern is
    ''' absent the level is 0. If it is present, the level is 2 when bytes 2 to 11 are all zero and
    ''' 1 otherwise; for example, 00 01, then ten zeros, then 01 02 03 04 gives level 2.
    ''' </summary>
    Private Function infersecuritylevel(ByVal randomdata As Byte()) As Integer
        If randomdata(0) <> 0 Then Return 0
        If randomdata(1) <> 1 Then Return 0
        If randomdata(RANDOMSIZE - 4) <> 1 Then Return 0
        If randomdata(RANDOMSIZE - 3) <> 2 Then Return 0
        If randomdata(RANDOMSIZE - 2) <> 3 Then Return 0
        If randomdata(RANDOMSIZE - 1) <> 4 Then Return 0

        For i = 2 To RANDOMSIZE - 5
            If randomdata(i) <> 0 Then Return 1
        Next

        Return 2
    End Function
End Class
