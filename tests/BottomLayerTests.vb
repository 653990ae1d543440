' Exercises lower-layer pieces directly: cCrypt sample encryption read back by MainCrypt,
' Converter text parsing, MainTimer waits before and after Close, and cSocketSender over a
' loopback TCP pair. plainsample and key build the same deterministic bytes on every run.
Imports NUnit.Framework
Imports atscomm

<TestFixture>
Public Class BottomLayerTests

    ' A plain sample: 28-byte header (CC marker, plain size at 14) and a payload.
    Private Shared Function plainsample(payload As Integer) As Byte()
        Dim data(27 + payload) As Byte
        data(0) = &HCC : data(1) = &HCC : data(2) = 5
        Array.Copy(BitConverter.GetBytes(637000000000000000L), 0, data, 6, 8)
        ' The size at offset 14 is the whole array, header included, so a payload of 1000 gives
        ' 1028.
        Array.Copy(BitConverter.GetBytes(data.Length), 0, data, 14, 4)
        For i = 28 To data.Length - 1
            data(i) = CByte(i Mod 251)
        Next
        Return data
    End Function

    Private Shared Function key(size As Integer, seed As Integer) As Byte()
        Dim k(size - 1) As Byte
        For i = 0 To size - 1
            ' Each byte is i*7 + seed kept to 0..255, so key(16, 1) starts 1, 8, 15, and other
            ' seeds give other keys, which the wrong-key reader below needs.
            k(i) = CByte((i * 7 + seed) And 255)
        Next
        Return k
    End Function

    <TestCase(2, &HDA)>
    <TestCase(3, &HDB)>
    <TestCase(4, &HDC)>
    Public Sub CryptRoundTripPerKeySize(status As Integer, marker As Integer)
        Dim keys = {key(16, 1), key(24, 2), key(32, 3)}
        Dim writekeys = New Byte(2)() {}
        ' Status 2, 3 or 4 picks index 0, 1 or 2, so the writer holds only the 16-, 24- or 32-byte
        ' key and Nothing for the other two.
        writekeys(status - 2) = keys(status - 2)
        Dim writer As New cCrypt(writekeys(0), writekeys(1), writekeys(2), True)
        Dim plain = plainsample(1000)
        Dim storedsize As Integer
        Dim stored = writer.EncryptSampleData(plain, plain.Length, status, storedsize, Nothing)

        Assert.That(stored(1), [Is].EqualTo(marker))
        ' The stored size written at offset 18 must equal the size the call hands back through
        ' storedsize.
        Assert.That(BitConverter.ToInt32(stored, 18), [Is].EqualTo(storedsize))
        Assert.That(stored.Skip(28).Take(1000).SequenceEqual(plain.Skip(28)), [Is].False)

        ' The reader holds all three keys, so each status must decrypt with the key that encrypted
        ' it.
        Dim reader As New MainCrypt(keys(0), keys(1), keys(2))
        Dim back = reader.DecryptSampleData(stored, storedsize, plain.Length)
        Assert.That(back.Skip(28), [Is].EqualTo(plain.Skip(28)))
        Assert.That(back(1), [Is].EqualTo(&HCC))

        ' Wrong keys and no keys both must yield Nothing, not altered bytes.
        Dim wrong As New cCrypt(key(16, 9), key(24, 9), key(32, 9), False)
        Assert.That(wrong.DecryptSampleData(stored, storedsize, plain.Length), [Is].Null)
        Dim nokey As New cCrypt(Nothing, Nothing, Nothing, False)
        Assert.That(nokey.DecryptSampleData(stored, storedsize, plain.Length), [Is].Null)
    End Sub

    <Test>
    Public Sub ConverterReadsGoodAndBadText()
        Assert.That(Converter.ToInteger("42", True), [Is].EqualTo(42))
        Assert.That(Converter.ToInteger("-7", True), [Is].EqualTo(-7))
        ' Text that is not a whole number, and empty text, read as 0.
        Assert.That(Converter.ToInteger("4x2", True), [Is].EqualTo(0))
        Assert.That(Converter.ToInteger("", True), [Is].EqualTo(0))
        Assert.That(Converter.ToInteger(Nothing), [Is].EqualTo(0))
        Assert.That(Converter.ToLong("132000000000000000", True), [Is].EqualTo(132000000000000000L))
        Assert.That(Converter.ToSingle("1.5", True), [Is].EqualTo(1.5F))
        Dim stamp = New Date(2026, 3, 4, 5, 6, 7)
        Assert.That(Converter.ToDateLocal(Converter.ToStringLocal(stamp), True), [Is].EqualTo(stamp))
    End Sub

    <Test>
    Public Sub TimerCountsAndWaitsUntilClosed()
        Dim timer As New atstiming.MainTimer(60)
        Dim before = timer.GetRelativeTimeStamp()
        Dim watch = Stopwatch.StartNew()
        timer.WaitExact(50)
        Assert.That(watch.ElapsedMilliseconds, [Is].GreaterThanOrEqualTo(49))
        ' 490000 is 49 ms in 100-nanosecond units, the same bound the stopwatch check uses.
        Assert.That(timer.GetRelativeTimeStamp() - before, [Is].GreaterThanOrEqualTo(490000L))
        timer.Close()
        watch.Restart()
        ' Once closed, WaitExact must return within a second instead of waiting its 5000 ms.
        timer.WaitExact(5000)
        Assert.That(watch.ElapsedMilliseconds, [Is].LessThan(1000))
    End Sub

    <Test>
    Public Sub SocketSenderReportsEachAsyncSend()
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim client = mSockets.CreateSocket(False, Net.Sockets.ProtocolType.Tcp)
        client.Connect(Net.IPAddress.Loopback, CType(listener.LocalEndpoint, Net.IPEndPoint).Port)
        Dim server = listener.AcceptSocket()
        Dim sender As New cSocketSender(client, Net.Sockets.SocketType.Stream)
        Dim reported As New Concurrent.BlockingCollection(Of Integer)
        AddHandler sender.AsyncResult, Sub(userdata) reported.Add(userdata)

        Assert.That(sender.SendSync(New Byte() {1, 2, 3}, 3), [Is].True)
        ' The test expects AsyncResult to report 1, the fourth argument, once the asynchronous
        ' send is done.
        Assert.That(sender.SendAsync(New Byte() {4, 5}, 2, 4, 1, -1), [Is].True)
        Dim got As Integer
        Assert.That(reported.TryTake(got, 5000), [Is].True)
        Assert.That(got, [Is].EqualTo(1))
        Dim buf(4) As Byte
        Dim n = 0
        ' Receive can return fewer bytes than asked, so it loops until all five bytes of both
        ' sends have arrived, in send order.
        Do While n < 5
            n += server.Receive(buf, n, 5 - n, Net.Sockets.SocketFlags.None)
        Loop
        Assert.That(buf, [Is].EqualTo(New Byte() {1, 2, 3, 4, 5}))
        sender.Close()
        Assert.That(sender.SendSync(New Byte() {1}, 1), [Is].False)
        client.Close() : server.Close() : listener.Stop()
    End Sub

End Class
