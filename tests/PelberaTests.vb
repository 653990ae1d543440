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
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim receiver = manager.CreateTCPReceiver(IPAddress.Loopback, CType(listener.LocalEndpoint, IPEndPoint).Port, 0)
        Dim ids As New Concurrent.BlockingCollection(Of Long)
        Dim samples As New Concurrent.BlockingCollection(Of MediaSample)
        receiver.RegisterEventHandlers(Sub(id, u) ids.Add(id), Sub(s, u) samples.Add(s), Nothing, Nothing)
        receiver.Connect(7)

        ' The server side: read the 17-byte handshake, answer with the 40-byte form and the id.
        Dim server = listener.AcceptSocket()
        Dim handshake(16) As Byte
        Dim n = 0
        Do While n < 17
            n += server.Receive(handshake, n, 17 - n, SocketFlags.None)
        Loop
        Assert.That(handshake(16), [Is].EqualTo(7))
        Dim reply(39) As Byte
        reply(1) = 1 : reply(12) = 1 : reply(13) = 2 : reply(14) = 3 : reply(15) = 4
        Array.Copy(BitConverter.GetBytes(4242L), 0, reply, 32, 8)
        server.Send(reply)
        Dim got As Long
        Assert.That(ids.TryTake(got, 5000), [Is].True)
        Assert.That(got, [Is].EqualTo(4242L))

        Dim sender = manager.CreateTCPSender(server, True, 4242, Nothing)
        Dim sample = MediaSample.FromParams(SAMPLEMEDIATYPE.Video, 1S, 3S, 100, 132000000000000000L, 0L)
        For i = 28 To 127
            sample.samplebuffer(i) = CByte(i)
        Next
        Assert.That(sender.SendSample(sample), [Is].True)
        Dim received As MediaSample = Nothing
        Assert.That(samples.TryTake(received, 5000), [Is].True)
        Assert.That(received.deviceid, [Is].EqualTo(3S))
        Assert.That(received.absolutetimestamp, [Is].EqualTo(132000000000000000L))
        Assert.That(received.samplebuffer.Skip(28).Take(100), [Is].EqualTo(sample.samplebuffer.Skip(28).Take(100)))

        receiver.Close()
        sender.Close()
        listener.Stop()
        manager.Close()
        timer.Close()
    End Sub

    <Test>
    Public Sub EMailSenderDeliversToSmtpListener()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port = CType(listener.LocalEndpoint, IPEndPoint).Port
        Dim mails As New Concurrent.BlockingCollection(Of String)
        ' A minimal SMTP listener: accepts one mail and keeps its data.
        Dim smtp As New Threading.Thread(
            Sub()
                Using client = listener.AcceptTcpClient(), stream = client.GetStream(),
                      reader As New IO.StreamReader(stream), writer As New IO.StreamWriter(stream)
                    writer.AutoFlush = True
                    writer.Write("220 test" & vbCrLf)
                    Dim data As New Text.StringBuilder
                    Do
                        Dim line = reader.ReadLine()
                        If line Is Nothing Then Exit Do
                        If line.StartsWith("EHLO") Then
                            writer.Write("250 test" & vbCrLf)
                        ElseIf line = "DATA" Then
                            writer.Write("354 go" & vbCrLf)
                            Do
                                line = reader.ReadLine()
                                If line = "." Then Exit Do
                                data.AppendLine(line)
                            Loop
                            mails.Add(data.ToString())
                            writer.Write("250 queued" & vbCrLf)
                        ElseIf line = "QUIT" Then
                            writer.Write("221 bye" & vbCrLf)
                            Exit Do
                        Else
                            writer.Write("250 ok" & vbCrLf)
                        End If
                    Loop
                End Using
            End Sub) With {.IsBackground = True}
        smtp.Start()

        Dim mailer As New pelbera.EMailSender
        mailer.QueueMessage("to@example.com", "Alarm 12", "Camera 3 moved", "127.0.0.1:" & port, "from@example.com", "", "", "", False, 0)
        Dim mail As String = Nothing
        Assert.That(mails.TryTake(mail, 20000), [Is].True)
        Assert.That(mail, Does.Contain("Subject: Alarm 12"))
        Assert.That(mail, Does.Contain(Convert.ToBase64String(Text.Encoding.UTF8.GetBytes("Camera 3 moved"))))
        mailer.Close()
        listener.Stop()
    End Sub

End Class
