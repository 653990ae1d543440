Imports System.Net
Imports System.Net.Sockets
Imports pelbera

''' <summary>
''' pelbera's network classes against listeners on this machine that the example opens: the mail
''' server (stubs/smtp), a camera's web port for the reachability probe, a UDP receiver and the
''' server that takes a TCP client's samples (stubs/streamserver).
''' </summary>
Partial Public Class fControls

    ''' <summary>
    ''' The mail server is created with these credentials, and sendmail logs in with the same pair.
    ''' </summary>
    Private Const MAILUSER As String = "camera", MAILPASSWORD As String = "secret"

    Private mailer As New EMailSender
    Private mailserver As SmtpListener
    Private mailbox As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .BackColor = Color.FromArgb(40, 40, 40), .ForeColor = Color.Gainsboro}
    ''' <summary>
    ''' The listener that stands in for the camera's web port. closedevice stops it and opendevice
    ''' replaces it with a new one.
    ''' </summary>
    Private deviceport As TcpListener
    ''' <summary>
    ''' Starts at 0, so the first Start takes a free port. After that it holds that port, so
    ''' reopening uses the same address the probe was given.
    ''' </summary>
    Private deviceportnumber As Integer
    Private probe As cIPPing
    ''' <summary>
    ''' The last status text shown, so the probe callback updates the label only when the status
    ''' changes.
    ''' </summary>
    Private probestatus As String
    Private probelabel As New Label With {.Text = "not started", .Font = New Font(FontFamily.GenericSansSerif, 14, FontStyle.Bold), .ForeColor = Color.White}
    Private udpreceiver As cMediaReceiver
    Private udpsender As cMediaSender
    Private tcpserver As StreamServer
    Private tcpclient As cTCPClientSender
    Private streamview As New pritelio.BitmapSurface With {.BackColor = Color.Black}
    ''' <summary>
    ''' A running count of samples made. makesample uses it for each sample's increasing time value.
    ''' </summary>
    Private sent As Integer

    Private Sub addnetworkpage()
        Dim page = addpage("Mail, probe, UDP and TCP")
        addbutton(page, "EMailSender: send the gate alarm with its pictures", 8, 10, 400, AddressOf sendmail)
        place(page, mailbox, "What the mail server (stubs/smtp, 127.0.0.1) received:", 8, 44, 560, 300)
        addbutton(page, "cIPPing: start the probe of the Lobby camera", 600, 10, 380, AddressOf startprobe)
        addbutton(page, "Close the camera's port", 600, 42, 186, Sub() closedevice())
        addbutton(page, "Open it again", 794, 42, 186, Sub() opendevice())
        place(page, probelabel, "Probe status (every 6 s; down after 2 failures):", 600, 80, 380, 30)
        addbutton(page, "UDP: send 5 frames to the receiver", 600, 150, 380, AddressOf sendudp)
        addbutton(page, "cTCPClientSender: connect and send 3 frames", 600, 182, 380, AddressOf sendtcp)
        place(page, streamview, "The frames the receivers got:", 600, 220, 320, 240)

        ' Port 0 is passed here. The port actually used is read back from mailserver.Port when a
        ' message is sent.
        mailserver = New SmtpListener(IO.Path.Combine(examplefolder, "received"), 0, MAILUSER, MAILPASSWORD)
        AddHandler mailserver.MailReceived, AddressOf mailreceived
        ' The camera port is opened as soon as the page exists, so the probe has something to
        ' connect to.
        opendevice()
    End Sub

    ''' <summary>
    ''' The alarm mail as the server sends it: a folder of attachments (the camera's picture and
    ''' the event text), deleted once it is sent.
    ''' </summary>
    Private Sub sendmail()
        ' The folder is named after the time to the second, so sends in different seconds get
        ' separate folders.
        Dim folder = IO.Path.Combine(examplefolder, "mail" & Now.ToString("HHmmss"))
        IO.Directory.CreateDirectory(folder)
        IO.File.WriteAllBytes(IO.Path.Combine(folder, "gate.jpg"), makepicture("Gate " & Now.ToLongTimeString()))
        IO.File.WriteAllText(IO.Path.Combine(folder, "event.txt"), "Server North, camera 1 Gate: motion at " & Now.ToString())
        ' The files are counted before QueueMessage, because the folder is deleted once the mail
        ' is sent. Here there are 2 files: the picture and the event text.
        Dim files = IO.Directory.GetFiles(folder).Length
        mailer.QueueMessage("guard@example.com", "Alarm: Gate", "<p>Motion at the <b>Gate</b>.</p>", "127.0.0.1:" & mailserver.Port, "nvr@example.com", MAILUSER, MAILPASSWORD, folder, True, 0)
        report("EMailSender", "QueueMessage with " & folder & " (" & files & " files, deleted after sending)")
    End Sub

    ''' <summary>
    ''' Builds the text of a received mail: each header on its own line, then one line per
    ''' attachment giving its name and its size on disk.
    ''' </summary>
    Private Sub mailreceived(mail As SmtpListener.ReceivedMail)
        Dim text As New Text.StringBuilder
        text.AppendLine("File: " & mail.file)
        text.AppendLine("From: " & mail.from & " (logged in as " & mail.user & ")")
        text.AppendLine("To: " & String.Join(", ", mail.recipients))
        text.AppendLine("Subject: " & mail.subject)
        text.AppendLine("Body: " & mail.body)
        For Each attachment In mail.attachments
            text.AppendLine("Attachment: " & IO.Path.GetFileName(attachment) & ", " & New IO.FileInfo(attachment).Length & " bytes")
        Next
        ' BeginInvoke hands the text box update to the form's UI thread.
        BeginInvoke(Sub() mailbox.Text = text.ToString())
        report("SMTP server", "mail '" & mail.subject & "' from " & mail.from & " with " & mail.attachments.Count & " attachments")
    End Sub

    ''' <summary>The Lobby camera's web port, a listener on this machine the probe connects to.</summary>
    Private Sub opendevice()
        ' The listener is bound to the loopback address only. With deviceportnumber 0 the system
        ' picks the port.
        deviceport = New TcpListener(IPAddress.Loopback, deviceportnumber)
        deviceport.Start()
        ' The actual port is read back so that later reopens and startprobe use it.
        deviceportnumber = CType(deviceport.LocalEndpoint, IPEndPoint).Port
        ' The thread keeps its own listener reference, so a later opendevice that replaces
        ' deviceport does not change the listener it accepts on.
        Dim port = deviceport
        Dim acceptthread As New Threading.Thread(Sub()
                                                      Try
                                                          Do
                                                              ' Each connection is accepted and closed at once,
                                                              ' which is enough for a reachability probe. When the
                                                              ' listener is stopped, AcceptTcpClient throws and
                                                              ' the empty Catch ends the thread.
                                                              port.AcceptTcpClient().Close()
                                                          Loop
                                                      Catch ex As Exception
                                                      End Try
                                                  End Sub) With {.IsBackground = True}
        acceptthread.Start()
        report("Camera", "port " & deviceportnumber & " open")
    End Sub

    Private Sub closedevice()
        ' The accept thread ends through its exception path, and new connections to the port are
        ' refused until opendevice runs again.
        deviceport.Stop()
        report("Camera", "port " & deviceportnumber & " closed")
    End Sub

    Private Sub startprobe()
        ' Only one probe runs at a time, so a previous one is closed before the new one is made.
        If probe IsNot Nothing Then probe.Close()
        ' The status is cleared so the new probe's first report always shows on the label.
        probestatus = ""
        ' The address includes the port read back in opendevice. If the port is closed and
        ' reopened, that port stays the same.
        probe = New cIPPing("127.0.0.1:" & deviceportnumber, 0, 4)
        probe.ProvideMetaData(Sub(context, device, items, userdata)
                                  ' It reports every 6 s; a change of the status is shown.
                                  For Each item As MetaItem In items
                                      ' A metastatus of 1 is shown as UP and any other value as
                                      ' DOWN, after the device's text.
                                      Dim status = ats.GetDeviceTextSimple(ats.maincontext, 0, device) & ": " & If(item.metastatus = 1, "UP", "DOWN")
                                      If status = probestatus Then Continue For
                                      probestatus = status
                                      ' The label is set through BeginInvoke, so the UI thread
                                      ' makes the change.
                                      BeginInvoke(Sub() probelabel.Text = status)
                                      report("cIPPing", status)
                                  Next
                              End Sub)
        probe.Start()
    End Sub

    ''' <summary>
    ''' A stream on this machine: the receiver listens on a UDP port of 127.0.0.1, the sender's
    ''' socket is connected to it; each sample is one datagram.
    ''' </summary>
    Private Sub sendudp()
        ' The receiver and the sender are created on the first click only. Later clicks reuse them
        ' and just send.
        If udpreceiver Is Nothing Then
            Dim socket As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            ' Binding to port 0 and reading back the endpoint finds a free UDP port. The socket is
            ' closed so the receiver can take that endpoint.
            socket.Bind(New IPEndPoint(IPAddress.Loopback, 0))
            Dim endpoint = CType(socket.LocalEndPoint, IPEndPoint)
            socket.Close()
            udpreceiver = ats.netmanager.CreateUDPReceiver(endpoint, endpoint)
            udpreceiver.RegisterEventHandlers(Sub(id, u) report("UDP receiver", "connected, id " & id),
                                              Sub(sample, u) showsample("UDP receiver", sample), Nothing, Nothing)
            udpreceiver.Connect(0)
            Dim sendsocket As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            ' A connected datagram socket sends every sample to the receiver's endpoint without an
            ' address for each call.
            sendsocket.Connect(endpoint)
            udpsender = ats.netmanager.CreateUDPSender(sendsocket)
        End If
        For n = 1 To 5
            Dim sample = makesample("UDP frame " & n)
            report("UDP sender", "SendSample " & n & ": " & udpsender.SendSample(sample))
            ' Sends are spaced 100 ms apart, so five frames take about half a second and block the
            ' calling thread for that time.
            Threading.Thread.Sleep(100)
        Next
    End Sub

    ''' <summary>
    ''' The client pushes to the server, which answers its control block with the connection id,
    ''' then takes the samples the client sends.
    ''' </summary>
    Private Sub sendtcp()
        ' Each click starts a new client. The server is created once and accepts each new
        ' connection.
        If tcpclient IsNot Nothing Then tcpclient.Close()
        If tcpserver Is Nothing Then
            tcpserver = New StreamServer
            ' Connected reports the group and the connection id the server gives in answer to the
            ' client's control block.
            AddHandler tcpserver.Connected, Sub(id, group) report("TCP server", "control block, group " & group & ", connection id " & id)
            AddHandler tcpserver.SampleReceived, Sub(sample) showsample("TCP server", sample)
        End If
        tcpclient = New cTCPClientSender(IPAddress.Loopback, tcpserver.Port, 0)
        ' The frames are sent only once the client has its connection id, from inside that
        ' callback. Three frames go out per connection.
        tcpclient.RegisterEventHandlers(Sub(id, u)
                                            report("cTCPClientSender", "connection id " & id)
                                            For n = 1 To 3
                                                report("cTCPClientSender", "SendSample " & n & ": " & tcpclient.SendSample(makesample("TCP frame " & n).samplebuffer))
                                            Next
                                        End Sub, Nothing, Nothing, Nothing)
        tcpclient.Connect(5)
    End Sub

    Private Function makesample(caption As String) As MediaSample
        Dim jpeg = makepicture(caption)
        sent += 1
        ' The time value is sent times 1000000, so the third sample made gets 3000000.
        Dim sample = MediaSample.FromParams(SAMPLEMEDIATYPE.VIDEO, CShort(SAMPLEVIDEOSUBTYPE.MPEJPEG), 2S, jpeg.Length, Now.ToFileTimeUtc(), sent * 1000000L)
        ' The JPEG starts at byte 28 of the sample buffer. showsample reads from the same offset,
        ' so the two must agree.
        jpeg.CopyTo(sample.samplebuffer, 28)
        Return sample
    End Function

    Private Sub showsample(receiver As String, sample As MediaSample)
        report(receiver, "sample of device " & sample.deviceid & ", " & sample.datasize & " bytes, " & DateTime.FromFileTimeUtc(sample.absolutetimestamp).ToLocalTime().ToLongTimeString())
        ' The frame is decoded from byte 28 for datasize minus 28 bytes, matching the offset used
        ' in makesample.
        Dim frame As New Bitmap(New IO.MemoryStream(sample.samplebuffer, 28, sample.datasize - 28))
        BeginInvoke(Sub() streamview.RenderBitmap(frame))
    End Sub

    ''' <summary>
    ''' The probe, client, receiver, sender and server exist only after their buttons have been
    ''' used, so each is checked. The mailer and the mail server are closed directly, which needs
    ''' addnetworkpage to have run.
    ''' </summary>
    Private Sub closenetwork()
        If probe IsNot Nothing Then probe.Close()
        If tcpclient IsNot Nothing Then tcpclient.Close()
        If udpreceiver IsNot Nothing Then udpreceiver.Close()
        If udpsender IsNot Nothing Then udpsender.Close()
        If tcpserver IsNot Nothing Then tcpserver.Close()
        mailer.Close()
        mailserver.Close()
    End Sub

End Class
