' Connects out over TCP, sends a short control request carrying the connection group, then reads
' one continuous stream: first a control reply that yields a connection id, then a series of
' 28-byte sample headers, each followed by a body. Connect starts the chain. connectcallback sends
' the request and starts the receive loop, and receivecallback splits each read between
' parsecontroldata and handlereceivebuffer. Every failure on the connect and receive paths runs
' closecore and then sets closehandle. Parse state lives in fields, so a reply, header or body
' split across reads resumes on the next read.
Imports System.Net
Imports System.Net.Sockets
Imports atscommon

Friend Class cTCPReceiver
    Inherits cMediaReceiver

    Private Const BUFFERSIZE As Integer = 204800
    ''' <summary>
    ''' RANDOMSIZE bytes lead both the request and the reply. CONTROLSIZE1 and CONTROLSIZE2 are the
    ''' reply lengths for security levels below 2 and for level 2, and each reply ends in an 8-byte
    ''' connection id.
    ''' </summary>
    Private Const RANDOMSIZE As Integer = 16
    Private Const CONTROLSIZE1 As Integer = 24
    Private Const CONTROLSIZE2 As Integer = 40
    Private Const KEEPALIVE As Integer = 30000
    Private Const MASTERREADSIZE As Integer = 16

    Private receivesocket As Socket

    Private receivebuffer(BUFFERSIZE - 1) As Byte
    Private controlflag As Boolean
    ''' <summary>
    ''' Kept across connections because closecore does not reset it, so the level inferred from the
    ''' first reply is reused for every later Connect on this instance.
    ''' </summary>
    Private controlsecuritylevel As Integer = -1
    ''' <summary>
    ''' Holds RANDOMSIZE + 1 bytes; connectcallback writes the connection group into the last byte
    ''' and replaces the array with a 33-byte one when a cloud server id is set.
    ''' </summary>
    Private controlsenddata(RANDOMSIZE) As Byte
    Private controlsendsize As Integer
    Private controlsent As Integer
    Private controlreceivedata(CONTROLSIZE2 - 1) As Byte
    Private controloffset As Integer

    ''' <summary>
    ''' Filled across reads by handlereceivebuffer; dataisheader says whether a header or a body is
    ''' being filled, and dataoffset says how far it has got.
    ''' </summary>
    Private sampleheader(27) As Byte
    Private sample As MediaSample
    Private dataisheader As Boolean
    Private databuffered As Integer
    Private dataoffset As Integer

    ''' <summary>
    ''' Set means no receive chain is running. It starts set, so Close before any Connect returns at
    ''' once, and Connect resets it until a failure path sets it again.
    ''' </summary>
    Private closehandle As New Threading.ManualResetEvent(True)
    Private closecounter As Integer

    Private failed As Boolean

    Private keepalivetimer As Threading.Timer

    Public Sub New(address As IPAddress, port As Integer, cloudserverid As Short)

        remoteaddress = address
        remoteport = port
        remotecloudserverid = cloudserverid

        keepalivetimer = New Threading.Timer(AddressOf keepalivecallback, Nothing, KEEPALIVE, KEEPALIVE)

    End Sub

    Public Overrides Sub Connect(group As Integer)

        connectiongroup = group

        connectingproperty = 1

        ' Reset before connecting so Close blocks until the callback chain started here has ended;
        ' closecounter is cleared so this connection's closecore can run once.
        closehandle.Reset()
        closecounter = 0

        ' A new connection starts parsing on a header boundary, and failed is cleared so
        ' handlereceivebuffer accepts data again.
        dataisheader = True
        dataoffset = 0
        failed = False

        keepalivetimer.Change(KEEPALIVE, KEEPALIVE)

        receivesocket = atscomm.mSockets.CreateSocket(True, ProtocolType.Tcp)

        ' CreateSocket may return an IPv6 socket; an IPv4 address is then mapped so the endpoint
        ' matches the socket's family.
        If receivesocket.AddressFamily = AddressFamily.InterNetworkV6 AndAlso remoteaddress.AddressFamily = AddressFamily.InterNetwork Then

            remoteaddress = atscomm.mSockets.MapToIPv6(remoteaddress)

        End If

        remoteendpoint = New IPEndPoint(remoteaddress, remoteport)

        Try

            receivesocket.BeginConnect(remoteendpoint, AddressOf connectcallback, receivesocket)

        Catch ex As Exception

            ' BeginConnect threw, so no callback will set closehandle; it is set here, otherwise
            ' Close would block forever.
            connectingproperty = 0

            closecore()

            closehandle.Set()

        End Try


    End Sub

    Public Overrides Sub Close()

        closecore()

        closehandle.WaitOne()

    End Sub

    Private Sub connectcallback(ar As IAsyncResult)

        Dim socket As Socket
        Dim offset As Integer

        socket = DirectCast(ar.AsyncState, Socket)

        Try

            socket.EndConnect(ar)

        Catch ex As Exception

            connectingproperty = 0

            closecore()

            closehandle.Set()

            Return

        End Try

        connectingproperty = 0
        connectedproperty = 1

        offset = 0

        ' With a cloud server id, fillclientclouddata fills the request from index 0 and the group
        ' byte moves to offset + RANDOMSIZE = 32; without one it sits at index 16 of a 17-byte
        ' request.
        If remotecloudserverid > 0 Then

            ReDim controlsenddata(RANDOMSIZE + 16)

            fillclientclouddata(controlsenddata, 0, remotecloudserverid)

            offset = 16

        End If

        controlsenddata(offset + RANDOMSIZE) = CByte(connectiongroup)
        ' Also gates the keepalive: keepalivecallback waits until controlsent reaches this size.
        controlsendsize = controlsenddata.Length

        ' A failed send does not close the connection; only the receive loop below does that.
        Try

            socket.BeginSend(controlsenddata, 0, controlsendsize, SocketFlags.None, AddressOf sendcallback, socket)

        Catch ex As Exception

        End Try

        Try

            receivesocket.BeginReceive(receivebuffer, 0, BUFFERSIZE, SocketFlags.None, AddressOf receivecallback, receivesocket)

        Catch ex As Exception

            closecore()

            closehandle.Set()

        End Try


    End Sub

    Private Sub receivecallback(ar As IAsyncResult)

        Dim socket As Socket
        Dim bytes As Integer
        Dim controllength As Integer

        socket = DirectCast(ar.AsyncState, Socket)

        Try

            bytes = socket.EndReceive(ar)

        Catch ex As Exception

            closecore()

            closehandle.Set()

            Return

        End Try

        If bytes > 0 Then

            If Not controlflag Then

                ' Up to CONTROLSIZE2 bytes are taken as reply. Once the reply is parsed, the bytes of
                ' this read past its end are sample data.
                controllength = Math.Min(CONTROLSIZE2 - controloffset, bytes)

                Buffer.BlockCopy(receivebuffer, 0, controlreceivedata, controloffset, controllength)
                controloffset += controllength

                parsecontroldata()

                If controlflag Then

                    ' Cuts controllength back to the reply bytes that came from this read. With a
                    ' 24-byte reply and a 100-byte first read, 40 - (40 - 24) = 24, so bytes 24 to
                    ' 99 go to handlereceivebuffer. With reads of 20 then 10 bytes, the second
                    ' read gives controloffset 30 and controllength 10 - 6 = 4.
                    controllength -= controloffset - If(controlsecuritylevel = 2, CONTROLSIZE2, CONTROLSIZE1)

                    ' When the read held nothing past the reply, no sample data is handed on.
                    If controllength < bytes AndAlso Not handlereceivebuffer(controllength, bytes) Then

                        closecore()

                        closehandle.Set()

                        Return

                    End If

                End If

            Else

                If Not handlereceivebuffer(0, bytes) Then

                    closecore()

                    closehandle.Set()

                    Return

                End If

            End If

        Else

            ' Zero bytes means the remote side closed the stream.
            closecore()

            closehandle.Set()

            Return

        End If

        ' The next read is posted only after this one is fully handled, so at most one receive is
        ' pending and receivebuffer is never overwritten mid-parse.
        Try

            socket.BeginReceive(receivebuffer, 0, BUFFERSIZE, SocketFlags.None, AddressOf receivecallback, receivesocket)

        Catch ex As Exception

            closecore()

            closehandle.Set()

        End Try

    End Sub

    ''' <summary>
    ''' Runs after every reply read and returns without effect until enough bytes exist: 16 to infer
    ''' the level, then 24 for levels 0 and 1 or 40 for level 2. The id is the 8 bytes after the
    ''' RANDOMSIZE prefix, or after a further 16 bytes at level 2.
    ''' </summary>
    Private Sub parsecontroldata()

        Dim connectionid As Long
        Dim offset As Integer

        If controloffset < RANDOMSIZE Then Return

        If controlsecuritylevel = -1 Then

            controlsecuritylevel = infersecuritylevel(controlreceivedata)

        End If

        Select Case controlsecuritylevel

            Case 2

                If controloffset < CONTROLSIZE2 Then Return

                offset = RANDOMSIZE + 16

            Case Else

                If controloffset < CONTROLSIZE1 Then Return

                offset = RANDOMSIZE

        End Select

        connectionid = BitConverter.ToInt64(controlreceivedata, offset)

        fireconnection(connectionid)

        controlflag = True

    End Sub

    Private Sub sendcallback(ar As IAsyncResult)

        Dim socket As Socket

        socket = DirectCast(ar.AsyncState, Socket)

        Try

            controlsent += socket.EndSend(ar)

        Catch ex As Exception

            Return

        End Try

        If controlsent < controlsendsize Then

            Try

                socket.BeginSend(controlsenddata, controlsent, controlsendsize - controlsent, SocketFlags.None, AddressOf sendcallback, socket)

            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Function handlereceivebuffer(bytesoffset As Integer, bytestotal As Integer) As Boolean

        Dim samplebytes As Integer
        Dim specialcode As Byte

        If failed Then Return False

        ' Counts unconsumed bytes. The read position is always bytestotal - databuffered, so each
        ' branch moves forward by consuming bytes.
        databuffered = bytestotal - bytesoffset

        Do

            If dataisheader Then

                samplebytes = 28 - dataoffset

                If samplebytes > databuffered Then

                    samplebytes = databuffered

                End If

                Buffer.BlockCopy(receivebuffer, bytestotal - databuffered, sampleheader, dataoffset, samplebytes)
                databuffered -= samplebytes
                dataoffset += samplebytes

                If dataoffset = 28 Then

                    dataisheader = False

                    ' Special headers carry no body. Code 0 fires Nothing, any other code fires
                    ' MediaSample.Special, and parsing moves straight on to the next header.
                    If MediaSample.IsSpecialHeader(sampleheader, specialcode) Then

                        dataisheader = True
                        dataoffset = 0

                        If specialcode = 0 Then

                            firesample(Nothing)

                        Else

                            firesample(MediaSample.Special(specialcode))

                        End If

                    Else

                        sample = MediaSample.FromHeader(sampleheader, SAMPLEMEDIATYPE.DATA, 0)

                        If sample Is Nothing Then

                            ' Once set, every later call of this connection returns False, so
                            ' the stream is never resynced after a bad header.
                            failed = True
                            Return False

                        End If

                    End If

                End If

            Else

                ' The body length comes from the header's encryptsize. The body is copied into the
                ' sample's own buffer, which may take several reads.
                samplebytes = sample.encryptsize - dataoffset

                If samplebytes > databuffered Then

                    samplebytes = databuffered

                End If

                Buffer.BlockCopy(receivebuffer, bytestotal - databuffered, sample.samplebuffer, dataoffset, samplebytes)
                databuffered -= samplebytes
                dataoffset += samplebytes

                If dataoffset = sample.encryptsize Then

                    dataisheader = True
                    dataoffset = 0
                    firesample(sample)

                End If

            End If

        Loop Until databuffered = 0

        Return True

    End Function

    ''' <summary>
    ''' Only the first caller gets past CompareExchange until Connect clears closecounter. Callers
    ''' on the receive chain set closehandle after this returns, while Close waits for the pending
    ''' callback to fail on the closed socket and set it. Control state is cleared so the next
    ''' Connect repeats the handshake.
    ''' </summary>
    Private Sub closecore()

        If Threading.Interlocked.CompareExchange(closecounter, 1, 0) = 1 Then Return

        ' The timer is only stopped here, because Connect starts it again.
        keepalivetimer.Change(-1, -1)

        If receivesocket IsNot Nothing Then

            Try

                receivesocket.Shutdown(SocketShutdown.Both)

            Catch ex As Exception

            End Try

            receivesocket.Close()

        End If

        connectedproperty = 0

        controlflag = False
        controlsent = 0
        controloffset = 0

        firestatus(1)


    End Sub

    Private Sub keepalivecallback(state As Object)

        Dim buffer(0) As Byte

        ' A keepalive goes only on a connected socket whose control request is fully sent, so the
        ' single byte cannot interleave with the request.
        If connectedproperty <> 1 OrElse controlsent <> controlsendsize OrElse receivesocket Is Nothing Then Return

        Try

            receivesocket.BeginSend(buffer, 0, 1, SocketFlags.None, AddressOf keepalivesendcallback, receivesocket)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub keepalivesendcallback(ar As IAsyncResult)

        Dim socket As Socket

        socket = DirectCast(ar.AsyncState, Socket)

        Try

            socket.EndSend(ar)

        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Checks the 16-byte reply prefix. If bytes 0, 1 and 12 to 15 do not equal the fixed values
    ''' tested below, the level is 0. If they match and bytes 2 to 11 are all zero, the level is 2;
    ''' otherwise it is 1.
    ''' </summary>
    Private Function infersecuritylevel(randomdata() As Byte) As Integer

        Dim i As Integer

        If randomdata(0) <> 0 Then Return 0
        If randomdata(1) <> 1 Then Return 0
        If randomdata(12) <> 1 Then Return 0
        If randomdata(13) <> 2 Then Return 0
        If randomdata(14) <> 3 Then Return 0
        If randomdata(15) <> 4 Then Return 0

        For i = 2 To 11

            If randomdata(i) <> 0 Then Return 1

        Next

        Return 2

    End Function

End Class
