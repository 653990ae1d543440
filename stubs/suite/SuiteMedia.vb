Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports atsobservercommon

''' <summary>
''' The media part of the stand-in for the suite's servers (see SuiteServer.vb): the recordings of
''' the data folder, their day and hour statistics, events and bookmarks, and a listener on this
''' machine that answers pelbera's TCP receivers and sends them the recordings' samples with
''' pelbera's own sender, then the marker the receiver waits for.
''' </summary>
Partial Public Class SuiteServer

    ''' <summary>
    ''' Where a video sample of a recording is stored.
    ''' </summary>
    Private Class StoredSample
        Public timestamp As Long
        Public file As String
        Public position As Long
    End Class

    ''' <summary>
    ''' The port of the listener, on the loopback address.
    ''' </summary>
    Public port As Integer

    Private listener As TcpListener
    Private connectioncounter As Long
    Private ReadOnly samples As New Dictionary(Of Short, List(Of StoredSample))
    Private ReadOnly senders As New Dictionary(Of Long, pelbera.cMediaSender)

    Private Sub openrecordings(ByVal folder As String)
        Dim engine As New melvafen.FileReplayEngine(Nothing, False)
        Dim header(27) As Byte
        For Each recording As String In Directory.GetFiles(folder, "*.ats", SearchOption.AllDirectories)
            Dim lasterror As Integer
            Dim atsheader As melvafen.cATSHeader = engine.LoadHeader(recording, lasterror)
            If atsheader Is Nothing OrElse atsheader.isencrypted Then Continue For
            Using stream As New FileStream(recording, FileMode.Open, FileAccess.Read, FileShare.Read)
                Dim position As Long = atsheader.mediaoffset
                While position + 28 <= atsheader.filesize
                    stream.Position = position
                    stream.Read(header, 0, 28)
                    Dim sample As MediaSample = MediaSample.FromHeader(header, SAMPLEMEDIATYPE.Undefined, 1)
                    If sample Is Nothing Then Exit While
                    If sample.mediatype = SAMPLEMEDIATYPE.VIDEO Then
                        If Not samples.ContainsKey(sample.deviceid) Then samples.Add(sample.deviceid, New List(Of StoredSample))
                        samples(sample.deviceid).Add(New StoredSample With {.timestamp = sample.absolutetimestamp, .file = recording, .position = position})
                    End If
                    position += sample.encryptsize
                End While
            End Using
        Next
        For Each list As List(Of StoredSample) In samples.Values
            list.Sort(Function(a, b) a.timestamp.CompareTo(b.timestamp))
        Next
    End Sub

    Private Shared Function readsample(ByVal stored As StoredSample) As MediaSample
        Using stream As New FileStream(stored.file, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim header(27) As Byte
            stream.Position = stored.position
            stream.Read(header, 0, 28)
            Dim sample As MediaSample = MediaSample.FromHeader(header, SAMPLEMEDIATYPE.VIDEO, 1)
            stream.Read(sample.samplebuffer, 28, sample.encryptsize - 28)
            Return sample
        End Using
    End Function

    Private Function devicesamples(ByVal deviceid As Short) As List(Of StoredSample)
        Dim list As List(Of StoredSample) = Nothing
        Return If(samples.TryGetValue(deviceid, list), list, New List(Of StoredSample))
    End Function

    ''' <summary>
    ''' The samples of a device from first up to last, as the host downloads them.
    ''' </summary>
    Public Function LoadRange(ByVal deviceid As Short, ByVal first As Long, ByVal last As Long) As IEnumerable(Of MediaSample)
        Return devicesamples(deviceid).Where(Function(s) s.timestamp >= first AndAlso s.timestamp < last).Select(AddressOf readsample).ToList
    End Function

    ''' <summary>
    ''' Per device and local day a row whose hours hold a bit for each two minutes with video.
    ''' </summary>
    Private Function recordrows() As galvefen.RecordRow()
        Dim rows As New Dictionary(Of String, galvefen.RecordRow)
        For Each device As KeyValuePair(Of Short, List(Of StoredSample)) In samples
            For Each stored As StoredSample In device.Value
                Dim time As Date = Date.FromFileTimeUtc(stored.timestamp).ToLocalTime
                Dim day As Integer = time.Year << 16 Or time.Month << 8 Or time.Day
                Dim row As galvefen.RecordRow = Nothing
                If Not rows.TryGetValue(device.Key & "/" & day, row) Then
                    row = New galvefen.RecordRow With {.rowdeviceid = device.Key, .rowday = day}
                    rows.Add(device.Key & "/" & day, row)
                End If
                row.hours(time.Hour) = row.hours(time.Hour) Or CUInt(1 << (time.Minute \ 2))
            Next
        Next
        Return rows.Values.ToArray
    End Function

    Private Function mediacommand(ByVal servercontext As Short, ByVal command As String()) As Boolean
        Select Case command(1)
            Case "loadstats"
                ' sessionid
                Dim sessionid As Long = Converter.ToLong(command(2))
                Dim rows() As galvefen.RecordRow = recordrows()
                post(Sub() replay.MediaLoadStatsCallback(servercontext, sessionid, rows))
            Case "loadevents", "loadbookmarks"
                ' deviceid, first, last
                Dim first As Long = Converter.ToLong(command(3)), last As Long = Converter.ToLong(command(4))
                Dim device As Short = Converter.ToShort(command(2))
                If command(1) = "loadevents" Then
                    Dim list As List(Of galvefen.ReplayEvent) = kind("event").Where(Function(e) e(1) = command(2) AndAlso stamp(e(3)) >= first AndAlso stamp(e(3)) < last).Select(Function(e) New galvefen.ReplayEvent With {
                        .eventsourceid = eventsource(e(1), e(2)), .eventtimestamp = stamp(e(3)), .eventdata = e(4)}).ToList
                    post(Sub() replay.MediaLoadEventsCallback(servercontext, first, last, New SortedList(Of Short, List(Of galvefen.ReplayEvent)) From {{device, list}}))
                Else
                    Dim list As List(Of galvefen.ReplayBookmark) = kind("bookmark").Where(Function(b) b(1) = command(2) AndAlso stamp(b(3)) >= first AndAlso stamp(b(3)) < last).Select(Function(b) New galvefen.ReplayBookmark With {
                        .bookmarkid = CLng(b(2)), .bookmarktimestamp = stamp(b(3)), .bookmarkname = b(4), .bookmarkdescription = b(5), .bookmarkcreatedtimestamp = stamp(b(3)), .bookmarkuserinternalid = CLng(b(6))}).ToList
                    post(Sub() replay.MediaLoadBookmarksCallback(servercontext, first, last, New SortedList(Of Short, List(Of galvefen.ReplayBookmark)) From {{device, list}}))
                End If
            Case "removebookmark"
                ' deviceid, bookmarkid
                SyncLock records
                    Return records.RemoveAll(Function(r) r(0) = "bookmark" AndAlso r(1) = command(2) AndAlso r(2) = command(3)) > 0
                End SyncLock
            Case "loadpreview"
                ' userid, userinternalid, deviceid, first, last, seconds a preview, connectionid: the first frame of each part
                Dim first As Long = Converter.ToLong(command(5)), last As Long = Converter.ToLong(command(6))
                Dim span As Long = Converter.ToLong(command(7)) * 10000000L
                Dim device As List(Of StoredSample) = devicesamples(Converter.ToShort(command(4)))
                Dim parts As New List(Of StoredSample)
                For part As Long = first To last - 1 Step span
                    Dim partfirst As Long = part
                    Dim stored As StoredSample = device.FirstOrDefault(Function(s) s.timestamp >= partfirst AndAlso s.timestamp < partfirst + span AndAlso s.timestamp < last)
                    If stored IsNot Nothing Then parts.Add(stored)
                Next
                send(Converter.ToLong(command(8)), parts, 0)
            Case "loadsample"
                ' deviceid, timestamp, connectionid: the frame shown at that time
                Dim time As Long = Converter.ToLong(command(3))
                Dim device As List(Of StoredSample) = devicesamples(Converter.ToShort(command(2)))
                Dim stored As StoredSample = If(device.LastOrDefault(Function(s) s.timestamp <= time), device.FirstOrDefault)
                If stored IsNot Nothing Then send(Converter.ToLong(command(4)), {stored}, -1)
            Case "loadshort"
                ' deviceid, timestamp, connectionid, syncid: a few seconds from that time, after the sync marker
                Dim time As Long = Converter.ToLong(command(3))
                Dim parts = devicesamples(Converter.ToShort(command(2))).Where(Function(s) s.timestamp >= time AndAlso s.timestamp < time + 50000000L).ToList
                send(Converter.ToLong(command(4)), parts, Converter.ToInteger(command(5)))
            Case Else
                Return False
        End Select
        Return True
    End Function

#Region " Media link "

    Private Sub openlistener()
        listener = New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        port = DirectCast(listener.LocalEndpoint, IPEndPoint).Port
        listener.BeginAcceptSocket(AddressOf accepthandler, Nothing)
    End Sub

    Private Sub closelistener()
        listener.Stop()
        SyncLock senders
            For Each sender As pelbera.cMediaSender In senders.Values.ToList
                sender.Close()
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' A receiver's hello is 16 bytes and its group; the answer 16 bytes of a server without
    ''' security and the id of the connection, which the commands then name.
    ''' </summary>
    Private Sub accepthandler(ByVal result As IAsyncResult)
        Dim socket As Socket
        Try
            socket = listener.EndAcceptSocket(result)
            listener.BeginAcceptSocket(AddressOf accepthandler, Nothing)
        Catch ex As Exception
            Return
        End Try
        Dim hello(16) As Byte
        Dim received As Integer
        While received < hello.Length
            Dim count As Integer = socket.Receive(hello, received, hello.Length - received, SocketFlags.None)
            If count = 0 Then socket.Close() : Return
            received += count
        End While
        Dim id As Long = Interlocked.Increment(connectioncounter)
        Dim answer(23) As Byte
        answer(0) = 1
        BitConverter.GetBytes(id).CopyTo(answer, 16)
        ' the sender is there before the receiver learns its id and names it in a command
        SyncLock senders
            senders(id) = ats.netmanager.CreateTCPSender(socket, True, id, AddressOf disconnectedhandler)
        End SyncLock
        socket.Send(answer)
    End Sub

    Private Sub disconnectedhandler(ByVal sender As pelbera.cMediaSender, ByVal id As Long)
        SyncLock senders
            senders.Remove(id)
        End SyncLock
    End Sub

    ''' <summary>
    ''' A special header: code 1 ends a load, code n starts sync id n - 1.
    ''' </summary>
    Private Shared Function marker(ByVal code As Integer) As MediaSample
        Dim header(27) As Byte
        header(1) = CByte(code)
        Return New MediaSample With {.samplebuffer = header}
    End Function

    ''' <summary>
    ''' The samples on a connection, off the caller's thread: after the sync marker of syncid when
    ''' it is above 0, then the end marker unless syncid is -1.
    ''' </summary>
    Private Sub send(ByVal connectionid As Long, ByVal stored As IEnumerable(Of StoredSample), ByVal syncid As Integer)
        ThreadPool.QueueUserWorkItem(Sub()
                                         Dim sender As pelbera.cMediaSender = Nothing
                                         SyncLock senders
                                             If Not senders.TryGetValue(connectionid, sender) Then Return
                                         End SyncLock
                                         SyncLock sender
                                             If syncid > 0 AndAlso syncid < 255 Then sender.SendSample(marker(syncid + 1))
                                             For Each sample As StoredSample In stored
                                                 sender.SendSample(readsample(sample))
                                             Next
                                             If syncid > -1 Then sender.SendSample(marker(1))
                                         End SyncLock
                                     End Sub)
    End Sub

#End Region

End Class
