Imports System.Drawing.Imaging
Imports System.IO
Imports System.Threading
Imports NUnit.Framework
Imports atscommon
Imports atstiming
Imports melvafen

<TestFixture>
Public Class MelvafenTests

    ''' <summary>
    ''' STAMP is the first frame's absolute timestamp, and frame n gets STAMP + n * FRAMESTEP. The
    ''' three frames therefore sit at STAMP, STAMP + 2500000 and STAMP + 5000000, and playback must
    ''' return exactly these values.
    ''' </summary>
    Private Const STAMP As Long = 638500000000000000L
    Private Const FRAMESTEP As Long = 2500000L

    Private folder As String
    ''' <summary>
    ''' The key is 32 bytes, n * 7 for n = 1 to 32. The largest is 224, so CByte never overflows.
    ''' Its reverse serves as a wrong key of the same length.
    ''' </summary>
    Private key As Byte() = Enumerable.Range(1, 32).Select(Function(n) CByte(n * 7)).ToArray()

    <SetUp>
    Public Sub createfolder()
        ' A new GUID for each test gives every test its own folder, which removefolder deletes
        ' with everything in it.
        folder = Path.Combine(Path.GetTempPath(), "melvafen" & Guid.NewGuid().ToString("N"))
    End Sub

    <TearDown>
    Public Sub removefolder()
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
    End Sub

    ' Three MJPEG frames of device 5, 250 ms apart, written by ATSWriter; with a key, AES-256 (status 4).
    Private Function writerecording(targetfolder As String, target As String, encryptkey As Byte()) As List(Of Byte())
        Dim frames As New List(Of Byte())
        ' A Nothing key becomes an empty array, which is how the plain recordings are written.
        Dim writer As New ATSWriter({}, Nothing, Nothing, If(encryptkey, {}), 4)
        Assert.That(writer.CreateFile(targetfolder, target, 0, Nothing, Nothing), [Is].EqualTo(0))
        For n = 0 To 2
            Using frame As New Bitmap(64, 48), g = Graphics.FromImage(frame), jpeg As New MemoryStream
                g.Clear(Color.FromArgb(n * 100, 50, 200 - n * 60))
                frame.Save(jpeg, ImageFormat.Jpeg)
                frames.Add(jpeg.ToArray())
            End Using
            ' The sample is sized from the JPEG length, with a 28-byte header in front. The JPEG
            ' is copied in at offset 28, and datasize is what the writer is given.
            Dim sample = MediaSample.FromParams(SAMPLEMEDIATYPE.VIDEO, CShort(SAMPLEVIDEOSUBTYPE.MPEJPEG), 5S, frames(n).Length, STAMP + n * FRAMESTEP, 0L)
            frames(n).CopyTo(sample.samplebuffer, 28)
            Assert.That(writer.WriteSample(sample.samplebuffer, sample.datasize), [Is].EqualTo(0))
        Next
        writer.CloseFile()
        Return frames
    End Function

    <Test>
    Public Sub RecordingPlaysBackAndWrongKeyRefused()
        Dim header As cATSHeader = Nothing
        Dim encryptedfile = Path.Combine(folder, "encrypted.ats")
        writerecording(folder, encryptedfile, key)
        Dim loader As New FileReplayEngine(Nothing, False)
        Assert.That(loader.LoadATSHeader(encryptedfile, header), [Is].EqualTo(0))
        Assert.That(header.isencrypted, [Is].True)
        Dim wrongkey = key.Reverse().ToArray()
        ' Only the third key argument is the full 32-byte key; the first two get its first 16 and
        ' 24 bytes. A wrong 32-byte key makes the load fail with -2, and the right one loads with
        ' 0.
        Assert.That(loader.LoadATSFile(encryptedfile, key.Take(16).ToArray(), key.Take(24).ToArray(), wrongkey, Nothing), [Is].EqualTo(-2))
        Assert.That(loader.LoadATSFile(encryptedfile, key.Take(16).ToArray(), key.Take(24).ToArray(), key, Nothing), [Is].EqualTo(0))

        Dim plainfile = Path.Combine(folder, "plain.ats")
        Dim frames = writerecording(folder, plainfile, Nothing)
        Dim engine As New FileReplayEngine(New MainTimer(1), True)
        Assert.That(engine.LoadATSHeader(plainfile, header), [Is].EqualTo(0))
        Assert.That(header.samplecount, [Is].EqualTo(3))
        Assert.That(header.isencrypted, [Is].False)
        Assert.That(engine.LoadATSFile(plainfile, {}, {}, {}, Nothing), [Is].EqualTo(0))

        Dim played As New List(Of MediaSample)
        Dim ended As New ManualResetEvent(False)
        ' Only samples for index 0 are kept, but done is set for every sample whatever its index.
        AddHandler engine.VideoSample, Sub(index As Integer, sample As MediaSample, done As ManualResetEvent)
                                           If index = 0 Then played.Add(sample)
                                           done.Set()
                                       End Sub
        AddHandler engine.Paused, Sub(reason As Integer)
                                      If reason = PAUSEREASON.reachedend Then ended.Set()
                                  End Sub
        engine.ChangeSpeed(1, 1)
        engine.Play(1)
        ' The three frames span 500 ms, so ten seconds leaves ample room; a timeout fails the test
        ' rather than hanging it.
        Assert.That(ended.WaitOne(10000), [Is].True)
        engine.Close()

        Assert.That(played.Select(Function(s) s.absolutetimestamp), [Is].EqualTo({STAMP, STAMP + FRAMESTEP, STAMP + 2 * FRAMESTEP}))
        For n = 0 To 2
            ' mediasize counts the 28-byte header, so the payload is mediasize - 28 bytes starting
            ' at offset 28. It must equal the JPEG written for that frame.
            Assert.That(played(n).samplebuffer.Skip(28).Take(played(n).mediasize - 28).ToArray(), [Is].EqualTo(frames(n)))
        Next
    End Sub

    <Test>
    Public Sub IndexRowOfRecording()
        ' The base folder is given with a trailing separator, and the key path is the part of the
        ' file path below it.
        Dim basefolder = folder & Path.DirectorySeparatorChar
        Dim datefolder = Path.Combine(basefolder, "Server 2 [Main]", "Cam 3 [Door]", "2024-05-06")
        Dim plainfile = Path.Combine(datefolder, "10-20-30 [Entrance].ats")
        Dim encryptedfile = Path.Combine(datefolder, "11-00-00.ats")
        writerecording(datefolder, plainfile, Nothing)
        writerecording(datefolder, encryptedfile, key)
        Dim indexer As New FileIndexer(New MainTimer(1), Nothing)
        Dim updated As Boolean

        Dim row = indexer.CreateIndex(basefolder, plainfile, updated)
        Assert.That(row.indexkeypath, [Is].EqualTo(Path.Combine("Server 2 [Main]", "Cam 3 [Door]", "2024-05-06", "10-20-30 [Entrance].ats")))
        Assert.That(row.indexname, [Is].EqualTo("Entrance"))
        ' A folder named "Word N [Label]" becomes "N - Label" for both server and camera view, and
        ' the bracket of the file name gives the recording name.
        Assert.That(row.indexserver, [Is].EqualTo("2 - Main"))
        Assert.That(row.indexcameraview, [Is].EqualTo("3 - Door"))
        ' The time comes from the date folder plus the hh-mm-ss start of the file name: 2024-05-06
        ' and 10-20-30 give 10:20:30 on that day.
        Assert.That(row.indextime, [Is].EqualTo(New DateTime(2024, 5, 6, 10, 20, 30).Ticks))
        Assert.That(row.indexsize, [Is].EqualTo(New FileInfo(plainfile).Length))
        Assert.That(row.indexflags, [Is].EqualTo(0))
        ' The preview of the 64x48 frame is stored as an encoded image of 320x180.
        Using preview As New Bitmap(New MemoryStream(row.indexpreview))
            Assert.That(preview.Size, [Is].EqualTo(New Size(320, 180)))
        End Using

        ' an encrypted recording is flagged and gets no preview
        row = indexer.CreateIndex(basefolder, encryptedfile, updated)
        Assert.That(row.indexflags, [Is].EqualTo(1))
        Assert.That(row.indexpreview, [Is].Null)
        ' Each call sets updated: False for a file that exists, True for one that is gone.
        Assert.That(updated, [Is].False)

        ' a file that is gone gives no row and marks the index changed
        Assert.That(indexer.CreateIndex(basefolder, Path.Combine(datefolder, "gone.ats"), updated), [Is].Null)
        Assert.That(updated, [Is].True)
        indexer.Close()
    End Sub

End Class
