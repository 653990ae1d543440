Imports System.Net
Imports System.Net.Sockets
Imports NUnit.Framework
Imports atscommon

<TestFixture>
Public Class PelberaTests

    <Test>
    Public Sub TcpReceiverHandshakesAndReceivesFromSender()
        Dim timer As New atstiming.MainTimer(10)
        Dim manager As New pelbera.cNetManager
        manager.Open(timer, False)
        ' Port 0 lets the system choose a free port, which is read back from LocalEndpoint.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim receiver = manager.CreateTCPReceiver(IPAddress.Loopback, CType(listener.LocalEndpoint, IPEndPoint).Port, 0)
        Dim ids As New Concurrent.BlockingCollection(Of Long)
        Dim samples As New Concurrent.BlockingCollection(Of MediaSample)
        ' The id and sample handlers feed blocking collections, so the test thread can wait on
        ' them with a timeout.
        receiver.RegisterEventHandlers(Sub(id, u) ids.Add(id), Sub(s, u) samples.Add(s), Nothing, Nothing)
        Dim sample = MediaSample.FromParams(SAMPLEMEDIATYPE.Video, 1S, 3S, 100, 132000000000000000L, 0L)
        ' The 100 payload bytes after the 28-byte header hold their own index, 28 to 127, so any
        ' shift or loss shows up in the comparison.
        For i = 28 To 127
            sample.samplebuffer(i) = CByte(i)
        Next
        Dim received As MediaSample = Nothing
        Dim sender As pelbera.cMediaSender = Nothing
        ' The second connection of the same receiver follows a bad sample header on the first.
        For connection = 1 To 2
            receiver.Connect(7)

            ' The server side: read the 17-byte handshake, answer with the 40-byte form and the id.
            Dim server = listener.AcceptSocket()
            Dim handshake(16) As Byte
            Dim n = 0
            Do While n < 17
                ' Receive may return fewer bytes than asked, so the loop keeps reading until all
                ' 17 bytes are in.
                n += server.Receive(handshake, n, 17 - n, SocketFlags.None)
            Loop
            ' The 17th byte carries the 7 passed to Connect.
            Assert.That(handshake(16), [Is].EqualTo(7))
            Dim reply(39) As Byte
            ' The id 4242 sits in the last 8 bytes, offsets 32 to 39, in the byte order
            ' BitConverter uses on this machine.
            reply(1) = 1 : reply(12) = 1 : reply(13) = 2 : reply(14) = 3 : reply(15) = 4
            Array.Copy(BitConverter.GetBytes(4242L), 0, reply, 32, 8)
            ' A sample sent in the same write as the reply
            server.Send(reply.Concat(sample.samplebuffer).ToArray())
            Dim got As Long
            Assert.That(ids.TryTake(got, 5000), [Is].True)
            Assert.That(got, [Is].EqualTo(4242L))
            Assert.That(samples.TryTake(received, 5000), [Is].True)
            ' The receiver must split the single write into the 40-byte reply and the whole
            ' sample.
            Assert.That(received.samplebuffer, [Is].EqualTo(sample.samplebuffer))

            ' The accepted socket now sends a sample back through a sender with id 4242. The
            ' receiver must get device 3, the timestamp and the payload intact.
            sender = manager.CreateTCPSender(server, True, 4242, Nothing)
            Assert.That(sender.SendSample(sample), [Is].True)
            Assert.That(samples.TryTake(received, 5000), [Is].True)
            Assert.That(received.deviceid, [Is].EqualTo(3S))
            Assert.That(received.absolutetimestamp, [Is].EqualTo(132000000000000000L))
            Assert.That(received.samplebuffer.Skip(28).Take(100), [Is].EqualTo(sample.samplebuffer.Skip(28).Take(100)))
            ' The second pass ends here, which shows that the connection reopened after a failure
            ' works.
            If connection = 2 Then Exit For

            ' A header of no known form: the receiver drops the connection.
            Dim badheader(27) As Byte
            badheader(0) = &HCC
            server.Send(badheader)
            ' The timeout makes a receiver that keeps the connection open fail the test instead of
            ' hanging it; Receive returning 0 means the peer closed.
            server.ReceiveTimeout = 5000
            Assert.That(server.Receive(New Byte(0) {}), [Is].EqualTo(0))
            ' The second pass connects this same receiver again after the close.
            receiver.Close()
            sender.Close()
        Next

        receiver.Close()
        sender.Close()
        listener.Stop()
        manager.Close()
        timer.Close()
    End Sub

    <Test>
    Public Sub EMailSenderLogsInSendsItsFolderAsAttachmentsAndDeletesIt()
        Dim root = IO.Path.Combine(IO.Path.GetTempPath(), "pelberamail" & Guid.NewGuid().ToString("N"))
        Dim folder = IO.Path.Combine(root, "attach")
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllBytes(IO.Path.Combine(folder, "b.jpg"), {&HFF, &HD8, 1, 2, 3})
        IO.File.WriteAllText(IO.Path.Combine(folder, "a.txt"), "Camera 3")
        ' Port 0 lets the listener pick a free port, which is read back from server.Port.
        Dim server As New SmtpListener(IO.Path.Combine(root, "received"), 0, "camera", "secret")
        Dim mails As New Concurrent.BlockingCollection(Of SmtpListener.ReceivedMail)
        AddHandler server.MailReceived, Sub(m) mails.Add(m)
        Dim mailer As New pelbera.EMailSender
        ' A mail to a bad address, and one to a server that is not there, are dropped and keep
        ' their folders; the next mail is still sent.
        Dim badfolder = IO.Path.Combine(root, "bad")
        IO.Directory.CreateDirectory(badfolder)
        mailer.QueueMessage("not an address", "Alarm 11", "Motion", "127.0.0.1:" & server.Port, "from@example.com", "camera", "secret", badfolder, True, 0)
        ' Starting and then stopping a listener yields a loopback port with nothing listening, so
        ' the second mail cannot connect.
        Dim closed As New TcpListener(IPAddress.Loopback, 0)
        closed.Start()
        closed.Stop()
        ' The failed mail gets its own folder, folder & "0", so whether it survives can be told
        ' apart from the sent mail's folder.
        IO.Directory.CreateDirectory(folder & "0")
        mailer.QueueMessage("to@example.com", "Alarm 10", "Motion", "127.0.0.1:" & CType(closed.LocalEndpoint, IPEndPoint).Port, "from@example.com", "camera", "secret", folder & "0", True, 0)
        mailer.QueueMessage("to@example.com", "Alarm 12", "Motion", "127.0.0.1:" & server.Port, "from@example.com", "camera", "secret", folder, True, 0)
        Dim mail As SmtpListener.ReceivedMail = Nothing
        ' Only one mail is taken, and it must be Alarm 12, which was queued after both failing
        ' mails.
        Assert.That(mails.TryTake(mail, 20000), [Is].True)
        Assert.That(mail.user & " " & mail.subject, [Is].EqualTo("camera Alarm 12"))
        ' Each file of the folder arrives as an attachment. The saved names are compared as a set,
        ' so their order does not matter.
        Assert.That(mail.attachments.Select(Function(f) IO.Path.GetFileName(f)), [Is].EquivalentTo({"mail1-a.txt", "mail1-b.jpg"}))
        Assert.That(IO.File.ReadAllBytes(mail.attachments.Single(Function(f) f.EndsWith(".jpg"))), [Is].EqualTo(New Byte() {&HFF, &HD8, 1, 2, 3}))
        ' The raw message must carry the JPEG's content type.
        Assert.That(IO.File.ReadAllText(mail.file), Does.Contain("image/jpeg"))
        mailer.Close()
        ' After Close, the sent mail's folder is gone and both failed mails' folders remain.
        Assert.That({IO.Directory.Exists(folder), IO.Directory.Exists(badfolder), IO.Directory.Exists(folder & "0")}, [Is].EqualTo({False, True, True}))
        server.Close()
        IO.Directory.Delete(root, True)
    End Sub

    <Test>
    Public Sub PingReportsAnOpenPortUpAndAClosedOneDownAfterTwoFailures()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim statuses As New Concurrent.BlockingCollection(Of Integer)
        Dim ping As New pelbera.cIPPing("127.0.0.1:" & CType(listener.LocalEndpoint, IPEndPoint).Port, 0, 9)
        ' Each report is packed as device * 10 + metastatus, so 91 is device 9 up and 90 is device
        ' 9 down.
        ping.ProvideMetaData(Sub(context, device, items, userdata) statuses.Add(device * 10 + items(0).metastatus))
        ping.Start()
        Dim status As Integer
        ' The first probe finds the port open and reports 91 within five seconds.
        Assert.That(statuses.TryTake(status, 5000), [Is].True)
        Assert.That(status, [Is].EqualTo(91))
        listener.Stop()
        ' One failure reports nothing; the second, 6 s later, reports down.
        Do
            Assert.That(statuses.TryTake(status, 20000), [Is].True)
        Loop While status = 91
        Assert.That(status, [Is].EqualTo(90))
        ping.Close()
    End Sub

    <Test>
    Public Sub UdpReceiverGetsEachSampleTheSenderSends()
        Dim manager As New pelbera.cNetManager
        manager.Open(New atstiming.MainTimer(10), False)
        ' Binding a throwaway socket to port 0 finds a free UDP port. The socket is then closed so
        ' the receiver can bind the same endpoint.
        Dim probe As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
        probe.Bind(New IPEndPoint(IPAddress.Loopback, 0))
        Dim endpoint = CType(probe.LocalEndPoint, IPEndPoint)
        probe.Close()
        Dim receiver = manager.CreateUDPReceiver(endpoint, endpoint)
        Dim samples As New Concurrent.BlockingCollection(Of MediaSample)
        receiver.RegisterEventHandlers(Nothing, Sub(s, u) samples.Add(s), Nothing, Nothing)
        receiver.Connect(0)
        Dim socket As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
        socket.Connect(endpoint)
        Dim sender = manager.CreateUDPSender(socket)
        For n = 1 To 3
            ' Sample n has device n, 500 * n payload bytes and n as its first payload byte. Its
            ' datasize includes the 28-byte header, giving 528, 1028 and 1528.
            Dim sample = MediaSample.FromParams(SAMPLEMEDIATYPE.VIDEO, 1S, CShort(n), 500 * n, 132000000000000000L + n, 0L)
            sample.samplebuffer(28) = CByte(n)
            Assert.That(sender.SendSample(sample), [Is].True)
        Next
        Dim received As MediaSample = Nothing
        For n = 1 To 3
            ' The samples are expected in the order they were sent.
            Assert.That(samples.TryTake(received, 5000), [Is].True)
            Assert.That({received.deviceid, received.datasize, received.samplebuffer(28)}, [Is].EqualTo({n, 28 + 500 * n, n}))
        Next
        sender.Close()
        receiver.Close()
        manager.Close()
    End Sub

    <Test>
    Public Sub TcpClientSenderTakesItsIdFromTheShortReplyThenSendsItsBytes()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim client As New pelbera.cTCPClientSender(IPAddress.Loopback, CType(listener.LocalEndpoint, IPEndPoint).Port, 0)
        Dim ids As New Concurrent.BlockingCollection(Of Long)
        client.RegisterEventHandlers(Sub(id, u) ids.Add(id), Nothing, Nothing, Nothing)
        ' Before Connect, SendSample returns -1.
        Assert.That(client.SendSample({1}), [Is].EqualTo(-1))
        client.Connect(5)
        Using server = listener.AcceptSocket()
            Dim control(16) As Byte
            Dim n = 0
            Do While n < 17
                n += server.Receive(control, n, 17 - n, SocketFlags.None)
            Loop
            ' The handshake's 17th byte is the 5 given to Connect.
            Assert.That(control(16), [Is].EqualTo(5))
            ' A reply with random bytes in its middle is the 24-byte form, the id after 16 bytes.
            Dim reply(23) As Byte
            ' reply(5) = 9 is the stray byte in the middle, and the id 77 is read from offsets 16
            ' to 23.
            reply(1) = 1 : reply(5) = 9 : reply(12) = 1 : reply(13) = 2 : reply(14) = 3 : reply(15) = 4
            Array.Copy(BitConverter.GetBytes(77L), 0, reply, 16, 8)
            server.Send(reply)
            Dim id As Long
            Assert.That(ids.TryTake(id, 5000), [Is].True)
            Assert.That(id, [Is].EqualTo(77L))
            ' Once the id has arrived, SendSample writes the bytes with nothing in front of them:
            ' the server reads exactly 10, 20, 30.
            Assert.That(client.SendSample({10, 20, 30}), [Is].EqualTo(0))
            Dim data(2) As Byte
            n = 0
            Do While n < 3
                n += server.Receive(data, n, 3 - n, SocketFlags.None)
            Loop
            Assert.That(data, [Is].EqualTo(New Byte() {10, 20, 30}))
        End Using
        client.Close()
        listener.Stop()
    End Sub

End Class
