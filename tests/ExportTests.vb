Imports System.Drawing.Imaging
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports NUnit.Framework
Imports atscommon
Imports atstiming
Imports melvafen

<TestFixture>
Public Class ExportTests

    Private Const STAMP As Long = 638500000000000000L
    Private Const FRAMESTEP As Long = 2000000L
    Private Const FRAMECOUNT As Integer = 8

    Private folder As String
    Private key As Byte() = Enumerable.Range(1, 32).Select(Function(n) CByte(n * 5)).ToArray()
    Private nokeys As Byte()() = {New Byte() {}, New Byte() {}, New Byte() {}}

    <SetUp>
    Public Sub createfolder()
        ' The GUID in "N" form gives every test its own empty folder, so the recordings and
        ' exports of one test never meet those of another.
        folder = Path.Combine(Path.GetTempPath(), "export" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' The global timer is created only when none exists yet, so one MainTimer(60) is shared by
        ' every test in the run.
        If atsobservercommon.ats.globaltimer Is Nothing Then atsobservercommon.ats.globaltimer = New MainTimer(60)
        ' The "fExport" text resource is seeded before each test with pipe-separated item lists
        ' under the keys 5, 7, 10 and 12, so every test starts from the same texts.
        atsobservercommon.ats.textresource("fExport") = New SortedList(Of Integer, String) From {
            {5, "Xvid|Motion JPEG"}, {7, "Low|Medium|High"}, {10, "None|AVI|WAV"}, {12, "None|Top right|Bottom right|Bottom left|Top left"}}
    End Sub

    <TearDown>
    Public Sub removefolder()
        ' The recursive delete also removes files that exports write beside their target, such as
        ' the .wav next to an .avi.
        Directory.Delete(folder, True)
    End Sub

    ' FRAMECOUNT MJPEG frames of device 3, 160 x 120 in a dark blue, 200 ms apart, written by ATSWriter
    ' (with a key, AES-256); the JPEG frames.
    Private Function writerecording(target As String, encryptkey As Byte()) As List(Of Byte())
        Dim frames As New List(Of Byte())
        ' If(encryptkey, {}) turns a missing key into an empty array, so the same call writes both
        ' the plain and the encrypted recording.
        Dim writer As New ATSWriter({}, Nothing, Nothing, If(encryptkey, {}), 4)
        writer.CreateFile(folder, target, 0, Nothing, Nothing)
        For n = 0 To FRAMECOUNT - 1
            ' Each pass encodes a fresh 160 x 120 bitmap cleared to the same colour, so all
            ' FRAMECOUNT payloads come out byte-identical.
            Using frame As New Bitmap(160, 120), g = Graphics.FromImage(frame), jpeg As New MemoryStream
                g.Clear(Color.FromArgb(0, 40, 120))
                frame.Save(jpeg, ImageFormat.Jpeg)
                frames.Add(jpeg.ToArray())
            End Using
            ' The timestamp of frame n is STAMP + n * FRAMESTEP; frame 3, for example, lands at
            ' STAMP + 6,000,000, which is 600 ms into the recording.
            Dim sample = MediaSample.FromParams(SAMPLEMEDIATYPE.VIDEO, CShort(SAMPLEVIDEOSUBTYPE.MPEJPEG), 3S, frames(n).Length, STAMP + n * FRAMESTEP, 0L)
            ' The JPEG bytes go right after the 28-byte sample header, the same header length that
            ' the media tests read back with Take(28).
            frames(n).CopyTo(sample.samplebuffer, 28)
            writer.WriteSample(sample.samplebuffer, sample.datasize)
        Next
        ' CloseFile must come before any reader opens the file, or the engine would load an
        ' unfinished recording.
        writer.CloseFile()
        ' The JPEG payloads are returned so that a test can compare exported bytes with what went
        ' in.
        Return frames
    End Function

    Private Shared Function openrecording(target As String, keys As Byte()()) As FileReplayEngine
        Dim header As cATSHeader = Nothing
        ' Each engine gets its own MainTimer(1) rather than the shared global timer.
        Dim engine As New FileReplayEngine(New MainTimer(1), True)
        ' The header is loaded before the file itself, and LoadATSFile must return 0 for the test
        ' to go on.
        engine.LoadATSHeader(target, header)
        Assert.That(engine.LoadATSFile(target, keys(0), keys(1), keys(2), Nothing), [Is].EqualTo(0))
        Return engine
    End Function

    ' Runs the dialog's export to target: answers its save dialog and waits for its result message.
    Private Shared Sub runexport(dialog As Form, target As String)
        ' The flag is set from the timer's Tick handler, which runs on this same UI thread, so no
        ' locking is needed.
        Dim answered As Boolean
        ' A Windows Forms timer only fires while messages are pumped, which is why the wait below
        ' calls Application.DoEvents.
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' The open forms are copied into a list first, because closing
                                   ' one while enumerating Application.OpenForms would change the
                                   ' collection underneath the loop.
                                   For Each open In Application.OpenForms.Cast(Of Form)().ToList()
                                       ' The message box that the dialog shows when it is done
                                       ' marks the end of the export; closing it lets the dialog
                                       ' go on.
                                       If TypeOf open Is atsobservercommon.fMessageBox Then
                                           answered = True
                                           open.Close()
                                       ElseIf open.Text = "Save As" Then
                                           ' The exact-type check skips controls that derive from
                                           ' ComboBox, so only a plain, still empty combo box gets
                                           ' the target path typed into it.
                                           open.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "").Text = target
                                           open.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        ' The timer is started before the click, so a save dialog that the click opens is answered
        ' by the ticks.
        CType(dialog.Controls.Find("exportbutton", True)(0), telmevia.SkinButton).PerformClick()
        Dim watch = Diagnostics.Stopwatch.StartNew()
        ' The wait ends when the result message has been seen, or after 30 seconds, in which case
        ' the assertion below fails.
        Do Until answered OrElse watch.ElapsedMilliseconds > 30000
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        timer.Dispose()
        Assert.That(answered, [Is].True)
    End Sub

    ' The frames of an uncompressed AVI as the stand-in writes it: bottom-up rows of 4 bytes per pixel.
    Private Shared Function readavi(target As String, ByRef width As Integer, ByRef height As Integer) As List(Of Byte())
        Dim data = File.ReadAllBytes(target)
        Dim fourcc = Function(offset As Integer) System.Text.Encoding.ASCII.GetString(data, offset, 4)
        ' These are the four-character codes at offsets 0, 8, 12 and 20: the RIFF header, its "AVI
        ' " form type, and the first LIST with its "hdrl" type.
        Assert.That(fourcc(0) & fourcc(8) & fourcc(12) & fourcc(20), [Is].EqualTo("RIFFAVI LISThdrl"))
        ' The RIFF size field counts everything after its own 8-byte header, so it must equal the
        ' file length minus 8.
        Assert.That(BitConverter.ToInt32(data, 4), [Is].EqualTo(data.Length - 8))
        ' The "avih" main header starts at byte 24, right after the 12-byte RIFF header and the
        ' 12-byte LIST header.
        Dim avih = 24
        Assert.That(fourcc(avih), [Is].EqualTo("avih"))
        ' In the standard AVI main header, width and height sit at offsets 40 and 44 from the
        ' chunk's id, and the total frame count at 24.
        width = BitConverter.ToInt32(data, avih + 40)
        height = BitConverter.ToInt32(data, avih + 44)
        Dim frames As New List(Of Byte())
        ' The "movi" list is found by scanning the file byte by byte for its code rather than by
        ' walking the chunks.
        Dim movi = Enumerable.Range(0, data.Length - 4).First(Function(n) fourcc(n) = "movi")
        Dim position = movi + 4
        ' Each "00db" chunk holds one uncompressed frame of stream 0, and the loop stops at the
        ' first chunk with a different code.
        Do While fourcc(position) = "00db"
            Dim size = BitConverter.ToInt32(data, position + 4)
            frames.Add(data.Skip(position + 8).Take(size).ToArray())
            ' The step is the 8-byte chunk header plus the data plus one pad byte when the size is
            ' odd, so a 5-byte chunk advances 14 bytes.
            position += 8 + size + (size And 1)
        Loop
        Assert.That(fourcc(position), [Is].EqualTo("idx1"))
        Assert.That(BitConverter.ToInt32(data, avih + 24), [Is].EqualTo(frames.Count))
        Return frames
    End Function

    ' Pixel (x, y) from the top of a bottom-up 32-bit frame.
    Private Shared Function pixel(frame As Byte(), width As Integer, height As Integer, x As Integer, y As Integer) As Color
        ' Row y counted from the top is stored as row height - 1 - y; with width 160 and height
        ' 120, pixel (80, 100) is in stored row 19, at offset (19 * 160 + 80) * 4 = 12480.
        Dim offset = ((height - 1 - y) * width + x) * 4
        ' The bytes are stored as blue, green, red and a fourth byte, which is ignored.
        Return Color.FromArgb(frame(offset + 2), frame(offset + 1), frame(offset))
    End Function

    <Test>
    Public Sub AviExportWritesTheRangeFromTheReplayPositionWithTheDate()
        Dim recording = Path.Combine(folder, "plain.ats")
        writerecording(recording, Nothing)
        Dim engine = openrecording(recording, nokeys)
        Dim target = Path.Combine(folder, "out.avi")
        Using dialog As New fAVIExport
            dialog.Setup(engine, recording, nokeys)
            dialog.Show()
            ' from the middle (the frame at 600 ms) to the end, at the recording's 5 frames a second
            CType(dialog.Controls.Find("frombar", True)(0), telmevia.SkinProgressBar).Value = 500
            ' Index 0 of the rate combo is the choice that the test name and the comment above tie
            ' to the recording's own rate.
            CType(dialog.Controls.Find("ratecombo", True)(0), telmevia.SkinComboBox).SelectedIndex = 0
            runexport(dialog, target)
        End Using
        engine.Close()

        Dim width, height As Integer
        Dim frames = readavi(target, width, height)
        ' Five frames remain: indices 3 to 7 of the eight, that is 600 to 1400 ms.
        Assert.That({width, height, frames.Count}, [Is].EqualTo({160, 120, FRAMECOUNT - 3}))
        ' the date in white at the top right, the frame's blue elsewhere
        Dim bottom = pixel(frames(0), width, height, 80, 100)
        ' Pixel (80, 100) lies low in the frame and away from the date, so the dark blue (0, 40,
        ' 120) must survive there, give or take JPEG loss.
        Assert.That(bottom.B, [Is].GreaterThan(100))
        Assert.That(bottom.R, [Is].LessThan(40))
        ' Every pixel of the top 30 rows is tried (x = n Mod 160, y = n \ 160); the blue
        ' background has red 0, so any red above 200 can only come from drawn white text.
        Assert.That(Enumerable.Range(0, 160 * 30).Any(Function(n) pixel(frames(0), width, height, n Mod 160, n \ 160).R > 200), [Is].True)
    End Sub

    <Test>
    Public Sub AviMasksPixelateTheirAreaFromTheirTimeOrAllElseInverted()
        Dim segment = Path.Combine(folder, "segment")
        ' This test writes a segment file straight with DATWriter instead of going through a
        ' recording and the dialog.
        Dim writer As New DATWriter({}, {}, {})
        writer.CreateFile(segment)
        For n = 0 To 3
            ' a frame of stripes, which pixelation evens out
            Using frame As New Bitmap(160, 120), g = Graphics.FromImage(frame), jpeg As New MemoryStream
                g.Clear(Color.White)
                ' The bars are 4 pixels wide and repeat every 8 pixels, giving 20 black bars
                ' across the 160 columns.
                For x = 0 To 159 Step 8
                    g.FillRectangle(Brushes.Black, x, 0, 4, 120)
                Next
                frame.Save(jpeg, ImageFormat.Jpeg)
                Dim sample = MediaSample.FromParams(SAMPLEMEDIATYPE.VIDEO, CShort(SAMPLEVIDEOSUBTYPE.MPEJPEG), 3S, CInt(jpeg.Length), STAMP + n * FRAMESTEP, 0L)
                jpeg.ToArray().CopyTo(sample.samplebuffer, 28)
                writer.WriteSample(sample.samplebuffer, sample.datasize)
            End Using
        Next
        writer.CloseFile()

        ' the right half from the second frame on; inverted, all but the right half
        Dim masks(7) As List(Of MaskPoint)
        ' The mask starts at the second frame's timestamp and spans x 50000 to 100000 of a
        ' 100000-wide range, that is the right half at full height.
        masks(0) = New List(Of MaskPoint) From {New MaskPoint With {.timestamp = STAMP + FRAMESTEP, .mask = New Rectangle(50000, 0, 50000, 100000)}}
        For Each invert In {False, True}
            Dim exporter As New melnevel.cAviDATExporter
            ' The result starts at 1, so if the Exported event never fires the assertion on it
            ' fails.
            Dim result As Integer = 1
            ' The event is set from the Exported handler, which lets this thread wait for the
            ' export to finish.
            Dim done As New ManualResetEvent(False)
            AddHandler exporter.Exported, Sub(sender, e)
                                              result = e.number
                                              done.Set()
                                          End Sub
            Assert.That(exporter.PreloadExport(segment, 0, -1, 3), [Is].EqualTo(0))
            exporter.SetMasks(masks, 1, 0, invert)
            Dim target = Path.Combine(folder, "masked" & invert & ".avi")
            ' Export returning 0 only confirms that the export started; completion is reported
            ' through Exported.
            Assert.That(exporter.Export(Native.mmioStringToFOURCC("MJPG", 0), 5000, 5, target, 0, -1, Color.White, 10), [Is].EqualTo(0))
            Assert.That(done.WaitOne(30000), [Is].True)
            exporter.Close()
            Assert.That(result, [Is].EqualTo(0))

            Dim width, height As Integer
            Dim frames = readavi(target, width, height)
            Assert.That(frames.Count, [Is].EqualTo(4))
            ' The difference between the largest and smallest red value along row 60 over 70
            ' columns, starting at first, is measured. Column ranges 0 to 69 and 85 to 154 keep
            ' clear of the middle at 80. Bars swing near 0 to 255, while pixelation flattens the
            ' range.
            Dim stripes = Function(frame As Byte(), first As Integer) Enumerable.Range(first, 70).Select(Function(x) CInt(pixel(frame, width, height, x, 60).R)).Max() -
                                                                      Enumerable.Range(first, 70).Select(Function(x) CInt(pixel(frame, width, height, x, 60).R)).Min()
            ' The first frame is older than the mask's timestamp, so both halves still show full
            ' bars.
            Assert.That(stripes(frames(0), 0), [Is].GreaterThan(150))
            Assert.That(stripes(frames(0), 85), [Is].GreaterThan(150))
            ' only the masked side is evened out: none of it lands at the frame's origin
            Assert.That(stripes(frames(1), 85) < 60, [Is].EqualTo(Not invert))
            Assert.That(stripes(frames(1), 0) < 60, [Is].EqualTo(invert))
        Next
    End Sub

    <Test>
    Public Sub AviExportFillsAnAudioGapWithSilenceAtTheAudiosRate()
        ' Frames 200 ms apart; AAC blocks (1024 samples at 44100 Hz, 23.2 ms) at 0 and 23.2 ms,
        ' then one at 500 ms after a gap of 19 blocks.
        Dim segment = Path.Combine(folder, "segment")
        Dim writer As New DATWriter({}, {}, {})
        writer.CreateFile(segment)
        For Each offset In {0L, -1L, -2L, FRAMESTEP, 2 * FRAMESTEP, -3L, 3 * FRAMESTEP}
            Dim sample As MediaSample
            If offset >= 0 Then
                Using frame As New Bitmap(160, 120), jpeg As New MemoryStream
                    frame.Save(jpeg, ImageFormat.Jpeg)
                    sample = MediaSample.FromParams(SAMPLEMEDIATYPE.VIDEO, CShort(SAMPLEVIDEOSUBTYPE.MPEJPEG), 3S, CInt(jpeg.Length), STAMP + offset, 0L)
                    jpeg.ToArray().CopyTo(sample.samplebuffer, 28)
                End Using
            Else
                ' Each audio sample is AAC with a 100-byte payload that stays unset; its timestamp
                ' is 0, 232199 or 5000000 units past STAMP, that is 0, 23.2 or 500 ms.
                sample = MediaSample.FromParams(SAMPLEMEDIATYPE.AUDIO, CShort(SAMPLEAUDIOSUBTYPE.AAC), 3S, 100, STAMP + {0L, 232199L, 5000000L}(CInt(-offset - 1)), 0L)
            End If
            writer.WriteSample(sample.samplebuffer, sample.datasize)
        Next
        writer.CloseFile()

        Dim exporter As New melnevel.cAviDATExporter
        Dim done As New ManualResetEvent(False)
        AddHandler exporter.Exported, Sub(sender, e) done.Set()
        Assert.That(exporter.PreloadExport(segment, 0, 1, 6), [Is].EqualTo(0))
        Dim target = Path.Combine(folder, "sound.avi")
        Assert.That(exporter.Export(Native.mmioStringToFOURCC("MJPG", 0), 5000, 5, target, 2, -1, Color.White, 10), [Is].EqualTo(0))
        Assert.That(done.WaitOne(30000), [Is].True)
        exporter.Close()
        ' The audio is read from a .wav with the AVI's name, written beside it.
        Dim wav = File.ReadAllBytes(Path.ChangeExtension(target, "wav"))
        ' In the canonical WAV header, offset 24 holds the sample rate and offset 40 the data
        ' size. There are 22 blocks of 2048 bytes: the 2 real ones, 19 silent ones covering 46.4
        ' to 487.6 ms, and the one at 500 ms.
        Assert.That({BitConverter.ToInt32(wav, 24), BitConverter.ToInt32(wav, 40)}, [Is].EqualTo({44100, 22 * 2048}))
    End Sub

    <Test>
    Public Sub MaskDialogReplaysTheExportedCameraAlone()
        Dim recording = Path.Combine(folder, "four.ats")
        Recordings.writerecording(recording, {1S, 2S, 3S, 4S}, 3)
        atsobservercommon.ats.textresource("fMask") = New SortedList(Of Integer, String) From {{11, "Black|Pixelate|Blur"}}
        atsobservercommon.ats.atslocal.maxdigitalzoom = 10
        Dim engine = openrecording(recording, nokeys)
        Dim delivered As New Concurrent.ConcurrentQueue(Of Integer)
        ' Setting donehandle hands each delivered sample back to the engine; the index of every
        ' delivered sample is kept for the checks below.
        AddHandler engine.VideoSample, Sub(index As Integer, sample As MediaSample, donehandle As ManualResetEvent)
                                           delivered.Enqueue(index)
                                           donehandle.Set()
                                       End Sub
        ' the player's camera 2 is chosen for the export
        engine.SelectDeviceContent(1)
        ' One call pumps messages for about 500 ms (50 passes of 10 ms), giving the engine time to
        ' deliver frames.
        Dim wait = Sub()
                       For i = 1 To 50
                           Application.DoEvents()
                           Thread.Sleep(10)
                       Next
                   End Sub
        Using dialog As New fMask
            ' New List(Of MaskPoint)(7) {} is an array of eight empty slots, so the dialog opens
            ' with no masks.
            dialog.Setup(engine, nokeys, New List(Of MaskPoint)(7) {}, 0, 0, False)
            dialog.Show()
            wait()
            ' While the dialog is open, every sample delivered so far carries index 1 only.
            Assert.That(delivered.Distinct(), [Is].EqualTo({1}))
            dialog.Close()
        End Using
        ' the player's cameras all get their frames again
        wait()
        ' After the dialog closes, all four indices appear; EquivalentTo ignores their order.
        Assert.That(delivered.Distinct(), [Is].EquivalentTo({0, 1, 2, 3}))
        engine.Close()
    End Sub

    <Test>
    Public Sub Mp4ExportOfAnEncryptedRecordingHoldsItsFramesInFragments()
        Dim recording = Path.Combine(folder, "encrypted.ats")
        Dim frames = writerecording(recording, key)
        ' The three keys are the first 16, the first 24 and all 32 bytes of the same key.
        Dim keys = {key.Take(16).ToArray(), key.Take(24).ToArray(), key}
        Dim engine = openrecording(recording, keys)
        Dim target = Path.Combine(folder, "out.mp4")
        Using dialog As New fMP4Export
            dialog.Setup(engine, recording, keys)
            dialog.Show()
            runexport(dialog, target)
        End Using
        engine.Close()

        ' the top-level boxes, and the sample counts of the fragments' track runs
        Dim data = File.ReadAllBytes(target)
        Dim boxes As New List(Of String)
        Dim samples As Integer
        Dim position = 0
        ' The top-level boxes are walked in order; each starts with a big-endian 32-bit size that
        ' covers the whole box.
        Do While position < data.Length
            Dim size = (CInt(data(position)) << 24) Or (CInt(data(position + 1)) << 16) Or (CInt(data(position + 2)) << 8) Or data(position + 3)
            Dim type = System.Text.Encoding.ASCII.GetString(data, position + 4, 4)
            ' ASCII decoding maps each byte to one character, so a character index from IndexOf is
            ' also a byte offset into the box.
            Dim content = System.Text.Encoding.ASCII.GetString(data, position, size)
            ' The movie box must declare fragments (mvex with trex) and describe its samples as
            ' jpeg.
            If type = "moov" Then Assert.That(content, Does.Contain("mvex").And.Contain("trex").And.Contain("jpeg"))
            ' IndexOf("trun") finds the box type. After it come 4 bytes of version and flags, and
            ' then the big-endian sample count at bytes +8 to +11.
            If type = "moof" Then samples += (CInt(data(position + content.IndexOf("trun") + 8)) << 24) Or (CInt(data(position + content.IndexOf("trun") + 9)) << 16) Or
                                             (CInt(data(position + content.IndexOf("trun") + 10)) << 8) Or data(position + content.IndexOf("trun") + 11)
            ' With three boxes seen (ftyp, moov, moof), this is the first mdat; its data must
            ' start with the first JPEG unchanged, so the frames were decrypted.
            If type = "mdat" AndAlso boxes.Count = 3 Then Assert.That(data.Skip(position + 8).Take(frames(0).Length).ToArray(), [Is].EqualTo(frames(0)))
            boxes.Add(type)
            position += size
        Loop
        Assert.That(String.Join(" ", boxes), [Is].EqualTo("ftyp moov moof mdat moof mdat"))
        ' Both fragments together must hold all eight frames.
        Assert.That(samples, [Is].EqualTo(FRAMECOUNT))
    End Sub

End Class
