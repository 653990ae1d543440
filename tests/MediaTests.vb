Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports NUnit.Framework
Imports atscomm
Imports atscommon

<TestFixture>
Public Class MediaTests

    Private Const STAMP As Long = 637000000000000000L

    ''' <summary>
    ''' The payload goes after the 28-byte header, with timestamp STAMP and relative time 0.
    ''' </summary>
    Private Shared Function payloadsample(subtype As Short, payload As Byte()) As MediaSample
        Dim sample = MediaSample.FromParams(SAMPLEMEDIATYPE.VIDEO, subtype, 3S, payload.Length, STAMP, 0L)
        payload.CopyTo(sample.samplebuffer, 28)
        Return sample
    End Function

    <Test>
    Public Sub HeaderWrittenAndReadBack()
        ' The relative timestamp is STAMP minus 12,340,000, negated, so a negative value has to
        ' make the round trip.
        Dim presentation As Long = STAMP - 12340000L
        Dim written = MediaSample.FromParams(SAMPLEMEDIATYPE.VIDEO, CShort(SAMPLEVIDEOSUBTYPE.AVCEXTENSIBLE), 7S, 100, STAMP, -presentation)
        Dim header = written.samplebuffer.Take(28).ToArray()
        ' Given only the 28-byte header, DATA and 1, FromHeader returns a sample with a full
        ' buffer that starts with a copy of that header.
        Dim read = MediaSample.FromHeader(header, SAMPLEMEDIATYPE.DATA, 1)
        Assert.That(read.mediatype, [Is].EqualTo(SAMPLEMEDIATYPE.VIDEO))
        ' The assertion fixes AVCEXTENSIBLE at 21.
        Assert.That(read.mediasubtype, [Is].EqualTo(21))
        Assert.That(read.deviceid, [Is].EqualTo(7))
        Assert.That(read.absolutetimestamp, [Is].EqualTo(STAMP))
        Assert.That(read.relativetimestamp, [Is].EqualTo(-presentation))
        ' The sizes count the header too: the payload of 100 plus 28 is 128.
        Assert.That(read.datasize, [Is].EqualTo(128))
        Assert.That(read.specialdatasize, [Is].EqualTo(128))
        Assert.That(read.encryptionstatus, [Is].EqualTo(0))
        Assert.That(read.videokeyframe, [Is].True)
        Assert.That(read.samplebuffer.Length, [Is].EqualTo(128))
        Assert.That(read.samplebuffer.Take(28), [Is].EqualTo(header))

        ' the index scan reads the header alone; an inter frame with a media clock time
        Dim inter = MediaSample.FromParams(SAMPLEMEDIATYPE.AUDIO, CShort(SAMPLEAUDIOSUBTYPE.AAC), 7S, 10, STAMP, 50000L)
        ' With Undefined, only the header fields are read and no buffer is allocated.
        Dim scanned = MediaSample.FromHeader(inter.samplebuffer, SAMPLEMEDIATYPE.Undefined, 1)
        Assert.That(scanned.samplebuffer, [Is].Null)
        Assert.That(scanned.mediatype, [Is].EqualTo(SAMPLEMEDIATYPE.AUDIO))
        Assert.That(scanned.relativetimestamp, [Is].EqualTo(50000L))

        ' refused: no sync byte, an unknown marker, a stored size that does not suit the marker
        Dim bad = CType(header.Clone(), Byte())
        bad(1) = &H11
        Assert.That(MediaSample.FromHeader(bad, SAMPLEMEDIATYPE.DATA, 1), [Is].Null)
        bad = CType(header.Clone(), Byte())
        ' Writing 200 at offset 18 stores a size that does not suit the header's marker.
        BitConverter.GetBytes(200).CopyTo(bad, 18)
        Assert.That(MediaSample.FromHeader(bad, SAMPLEMEDIATYPE.DATA, 1), [Is].Null)
        ' With 0 as the last argument the same header is accepted and its stored size is read as
        ' encryptsize, so that argument turns the size check on.
        Assert.That(MediaSample.FromHeader(bad, SAMPLEMEDIATYPE.DATA, 0).encryptsize, [Is].EqualTo(200))
        ' Without the sync byte at offset 0, the header is refused even when the size check is
        ' off.
        bad(0) = 0
        Assert.That(MediaSample.FromHeader(bad, SAMPLEMEDIATYPE.DATA, 0), [Is].Null)

        ' a header without the sync byte is a control header; the skipped sample is one of code 0
        Dim code As Byte = 9
        Dim count As Integer
        Assert.That(MediaSample.IsSpecialHeader(header, code), [Is].False)
        Assert.That(MediaSample.IsSpecialHeader(MediaSample.Zero().samplebuffer, code, count), [Is].True)
        Assert.That(code, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub EncryptedSampleReadDecryptedAndWrongKeyRefused()
        Dim key128 = Enumerable.Range(1, 16).Select(Function(n) CByte(n * 11)).ToArray()
        ' The 500 payload bytes run 0 to 250 and repeat, so no two neighbouring bytes are equal.
        Dim plain = payloadsample(CShort(SAMPLEVIDEOSUBTYPE.AVC), Enumerable.Range(0, 500).Select(Function(n) CByte(n Mod 251)).ToArray())
        Dim storedsize As Integer
        ' The sample is encrypted with status 2, and storedsize receives the full stored length,
        ' header included.
        Dim stored = New cCrypt(key128, Nothing, Nothing, True).EncryptSampleData(plain.samplebuffer, plain.datasize, 2, storedsize, Nothing)

        Dim header = stored.Take(28).ToArray()
        Dim sample = MediaSample.FromHeader(header, SAMPLEMEDIATYPE.DATA, 1)
        Assert.That(sample.encryptionstatus, [Is].EqualTo(2))
        ' The header records both the encrypted length and the plain datasize of 528, so a reader
        ' can allocate before decrypting.
        Assert.That(sample.encryptsize, [Is].EqualTo(storedsize))
        Assert.That(sample.datasize, [Is].EqualTo(plain.datasize))
        Assert.That(sample.videokeyframe, [Is].False)
        ' This overload of FromHeader returns Nothing for this encrypted header.
        Assert.That(MediaSample.FromHeader(header, SAMPLEMEDIATYPE.Invalid, True, False), [Is].Null)

        ' The encrypted body after the header is copied into the buffer that FromHeader allocated.
        Array.Copy(stored, 28, sample.samplebuffer, 28, storedsize - 28)
        Dim decrypted = New MainCrypt(key128, Nothing, Nothing).DecryptSampleData(sample.samplebuffer, sample.encryptsize, sample.datasize)
        Dim back = MediaSample.FromData(decrypted, 1)
        Assert.That(back.encryptionstatus, [Is].EqualTo(0))
        ' Decryption restores the whole buffer, header included, and FromData reads it back with
        ' status 0.
        Assert.That(back.samplebuffer, [Is].EqualTo(plain.samplebuffer))

        ' Flipping the lowest bit of every key byte gives a key that must be refused: the call
        ' returns Nothing rather than wrong bytes.
        Dim wrongkey = key128.Select(Function(b) CByte(b Xor 1)).ToArray()
        Assert.That(New MainCrypt(wrongkey, Nothing, Nothing).DecryptSampleData(sample.samplebuffer, sample.encryptsize, sample.datasize), [Is].Null)
    End Sub

    ' 64 x 48: red on the left, green on the right, the lower left quarter blue.
    Private Shared Function jpegframe() As Byte()
        Using image As New Bitmap(64, 48), stream As New IO.MemoryStream
            Using graphics = System.Drawing.Graphics.FromImage(image)
                graphics.Clear(Color.FromArgb(200, 30, 40))
                graphics.FillRectangle(New SolidBrush(Color.FromArgb(20, 180, 60)), 32, 0, 32, 48)
                graphics.FillRectangle(New SolidBrush(Color.FromArgb(30, 40, 210)), 0, 24, 32, 24)
            End Using
            image.Save(stream, ImageFormat.Jpeg)
            Return stream.ToArray()
        End Using
    End Function

    Private Shared Sub assertcolor(actual As Color, expected As Color)
        ' The three channel differences are added up and must stay below 40, which allows for JPEG
        ' loss.
        Assert.That(Math.Abs(CInt(actual.R) - expected.R) + Math.Abs(CInt(actual.G) - expected.G) + Math.Abs(CInt(actual.B) - expected.B), [Is].LessThan(40), actual.ToString())
    End Sub

    <Test>
    Public Sub JPEGSampleDecodedToBitmap()
        Dim sample = payloadsample(CShort(SAMPLEVIDEOSUBTYPE.MPEJPEG), jpegframe())
        Dim timer As New atstiming.MainTimer(60)
        Dim decoder As New telnotro.VideoMJPEGDecoder(timer, True)
        Try
            Dim width, height As Integer
            ' The result carries an encoded image in bufferdata, of buffersize bytes, that Bitmap
            ' can open from a stream.
            Dim state = decoder.DecodeSampleBitmap(sample, width, height)
            Assert.That({width, height}, [Is].EqualTo({64, 48}))
            Using bitmap As New Bitmap(New IO.MemoryStream(state.bufferdata, 0, state.buffersize))
                Assert.That(bitmap.Size, [Is].EqualTo(New Size(64, 48)))
                ' The sample points sit inside each region, away from its edges: red at the top
                ' left, green on the right, blue in the lower left.
                assertcolor(bitmap.GetPixel(12, 10), Color.FromArgb(200, 30, 40))
                assertcolor(bitmap.GetPixel(50, 24), Color.FromArgb(20, 180, 60))
                assertcolor(bitmap.GetPixel(12, 40), Color.FromArgb(30, 40, 210))
            End Using

            ' Zeroing the first payload byte breaks the JPEG start marker, and decoding then
            ' returns Nothing.
            sample.samplebuffer(28) = 0
            Assert.That(decoder.DecodeSampleBitmap(sample, width, height), [Is].Null)
        Finally
            decoder.Close()
            timer.Close()
        End Try

        ' the player's viewer shows the frame and gives it as a snapshot, bottom row first
        Dim viewer As New VideoMJPEGViewer
        Dim shown = payloadsample(CShort(SAMPLEVIDEOSUBTYPE.MPEJPEG), jpegframe())
        Dim size As Size
        ' Size is a structure, and VB writes the ByRef width and height back into the properties
        ' of the local size after the call.
        viewer.RenderMJPEGSampleEx(shown.samplebuffer, shown.mediasize - 28, 28, shown.GetSnapshotTime, 0, 0, size.Width, size.Height)
        Assert.That(size, [Is].EqualTo(New Size(64, 48)))
        Dim infoptr, dataptr, timestamp As Long
        Dim datasize As Integer
        viewer.LockSnapshot(infoptr, dataptr, datasize, timestamp)
        ' A 64 x 48 snapshot at 4 bytes a pixel is 12288 bytes.
        Assert.That(datasize, [Is].EqualTo(64 * 48 * 4))
        Assert.That(timestamp, [Is].EqualTo(STAMP))
        Dim pixel(3) As Byte
        ' Rows start at the bottom, so byte 12 * 4 is pixel 12 of the bottom row, inside the blue
        ' quarter.
        Marshal.Copy(New IntPtr(dataptr + 12 * 4), pixel, 0, 4)
        assertcolor(Color.FromArgb(pixel(2), pixel(1), pixel(0)), Color.FromArgb(30, 40, 210))
        ' The snapshot is unlocked only after its bytes have been copied out.
        viewer.UnlockSnapshot()
        viewer.Dispose()
    End Sub

End Class
