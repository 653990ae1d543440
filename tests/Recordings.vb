Imports System.Drawing.Imaging
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports NUnit.Framework
Imports atscommon

''' <summary>Recordings for the tests, written by the program's own ATSWriter.</summary>
Public Module Recordings

    Public Const STAMP As Long = 638500000000000000L

    ''' <summary>The key of a password, as the player derives it.</summary>
    Public Function passwordkey(password As String) As Byte()
        Return cHash.DoubleHashString("<ENCRYPTION_SALT>" + password)
    End Function

    ''' <summary>
    ''' frames MJPEG frames (64x48, one colour each) of every device, 200 ms apart; several
    ''' devices make a multiplex layout, a password AES-256 encryption.
    ''' </summary>
    Public Sub writerecording(file As String, devices As Short(), frames As Integer, Optional password As String = Nothing, Optional dewarp As Byte() = Nothing)
        Dim writer As New melvafen.ATSWriter({}, Nothing, Nothing, If(password Is Nothing, {}, passwordkey(password)), 4)
        Dim layout As Byte() = Nothing
        If devices.Length > 1 Then
            ReDim layout(17)
            Buffer.BlockCopy(devices, 0, layout, 0, 2 * devices.Length)
        End If
        writer.CreateFile(Path.GetDirectoryName(file), file, If(layout Is Nothing, 0, 1), layout, dewarp)
        For n = 0 To frames - 1
            For Each device In devices
                Using frame As New Bitmap(64, 48), g = Graphics.FromImage(frame), jpeg As New MemoryStream
                    g.Clear(Color.FromArgb(40 * device Mod 256, 5 * n Mod 256, 200))
                    frame.Save(jpeg, ImageFormat.Jpeg)
                    Dim sample = MediaSample.FromParams(SAMPLEMEDIATYPE.VIDEO, CShort(SAMPLEVIDEOSUBTYPE.MPEJPEG), device, CInt(jpeg.Length), STAMP + n * 2000000L, 0L)
                    jpeg.ToArray().CopyTo(sample.samplebuffer, 28)
                    writer.WriteSample(sample.samplebuffer, sample.datasize)
                End Using
            Next
        Next
        writer.CloseFile()
    End Sub

    ' A self-signed certificate with its private key, put into the current user's store as
    ' certmgr puts a PKCS#12 file there; removed again by the caller. Mono's store reads no key
    ' with a value shorter than its size (a leading zero byte, a few keys in a hundred): such a
    ' certificate is made again.
    Public Function makesigner(folder As String) As X509Certificate2
        Dim pfx = Path.Combine(folder, "signer.pfx")
        Do
            For Each command As String In {"openssl req -x509 -newkey rsa:2048 -nodes -days 2 -subj /CN=Test\ Signer -keyout signer.key -out signer.crt",
                                 "openssl pkcs12 -export -in signer.crt -inkey signer.key -out signer.pfx -passout pass:test -certpbe PBE-SHA1-3DES -keypbe PBE-SHA1-3DES -macalg sha1",
                                 "certmgr -add -c -p test My signer.pfx"}
                Using run = Process.Start(New ProcessStartInfo("bash", "-c """ & command & " >/dev/null 2>&1""") With {.WorkingDirectory = folder, .UseShellExecute = False})
                    run.WaitForExit()
                    Assert.That(run.ExitCode, [Is].EqualTo(0), command)
                End Using
            Next
            Dim signer As New X509Certificate2(pfx, "test")
            Dim store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
            store.Open(OpenFlags.ReadOnly)
            Dim stored = store.Certificates.Find(X509FindType.FindByThumbprint, signer.Thumbprint, False)
            store.Close()
            If stored.Count = 1 AndAlso stored(0).HasPrivateKey Then Return signer
            removesigner(signer)
        Loop
    End Function

    Public Sub removesigner(signer As X509Certificate2)
        Dim store As New X509Store(StoreName.My, StoreLocation.CurrentUser)
        store.Open(OpenFlags.ReadWrite)
        store.Remove(signer)
        store.Close()
    End Sub

    ''' <summary>
    ''' A data folder for the suite's stand-in on day: the recordings of device 1 (Entrance) from
    ''' 8:00 to 10:00 and the day before from 14:00 to 14:20, of device 2 (Yard) from 9:00 to 9:30,
    ''' a frame every 20 s showing its time; and suite.txt with 24 alarms from 8:00 (every 5
    ''' minutes, one with a comment) and one the day before, events, bookmarks and plate readings.
    ''' </summary>
    Public Sub writesuitedata(folder As String, day As Date)
        Directory.CreateDirectory(folder)
        For Each part In {(1S, day.AddHours(8), 360), (2S, day.AddHours(9), 90), (1S, day.AddDays(-1).AddHours(14), 60)}
            Dim writer As New melvafen.ATSWriter({}, Nothing, Nothing, {}, 4)
            writer.CreateFile(folder, Path.Combine(folder, part.Item1 & part.Item2.ToString("-yyyyMMdd-HH") & ".ats"), 0, Nothing, Nothing)
            For n = 0 To part.Item3 - 1
                Dim time = part.Item2.AddSeconds(20 * n)
                Using frame As New Bitmap(160, 120), g = Graphics.FromImage(frame), jpeg As New MemoryStream
                    g.Clear(If(part.Item1 = 1, Color.SteelBlue, Color.OliveDrab))
                    g.DrawString("Cam " & part.Item1 & vbLf & time.ToString("HH:mm:ss"), SystemFonts.DefaultFont, Brushes.White, 8, 8)
                    frame.Save(jpeg, ImageFormat.Jpeg)
                    Dim sample = MediaSample.FromParams(SAMPLEMEDIATYPE.VIDEO, CShort(SAMPLEVIDEOSUBTYPE.MPEJPEG), part.Item1, CInt(jpeg.Length), time.ToUniversalTime.ToFileTimeUtc, 0L)
                    jpeg.ToArray().CopyTo(sample.samplebuffer, 28)
                    writer.WriteSample(sample.samplebuffer, sample.datasize)
                End Using
            Next
            writer.CloseFile()
        Next
        Dim at = Function(time As Date) time.ToString("yyyy-MM-dd HH:mm:ss")
        Dim lines As New List(Of String) From {"device|1|Entrance", "device|2|Yard", "source|1|1|Motion", "source|1|2|Plate", "source|2|1|Motion",
            "user|1|operator", "user|2|guard", "smtp|1|Mail server",
            "alarm|100|1|" & at(day.AddDays(-1).AddHours(14.1)) & "|1|1|Motion at the door",
            "event|1|1|" & at(day.AddHours(8.1)) & "|motion", "event|1|1|" & at(day.AddHours(8.5)) & "|motion", "event|2|1|" & at(day.AddHours(9.2)) & "|motion",
            "bookmark|1|1|" & at(day.AddHours(8.2)) & "|Delivery|A van at the gate|1", "bookmark|1|2|" & at(day.AddHours(8.7)) & "|Visitor|Rang twice|2"}
        For n = 0 To 23
            lines.Add("alarm|" & n & "|" & Math.Min(n, 1) & "|" & at(day.AddHours(8).AddMinutes(5 * n)) & "|" & (n Mod 2 + 1) & "|1|Motion in zone " & n & If(n = 1, "|" & at(day.AddHours(8.2)) & "~1~1~Checked, a cat", ""))
            lines.Add("meta|1|2|" & at(day.AddHours(8).AddMinutes(5 * n)) & "|plate: AB" & n & "12 speed: " & (40 + n))
        Next
        File.WriteAllLines(Path.Combine(folder, "suite.txt"), lines.Select(Function(l) l.Replace("|"c, ControlChars.Tab).Replace("~"c, "|"c)))
    End Sub

End Module
