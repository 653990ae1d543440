Imports System.Drawing.Imaging
Imports System.IO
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

End Module
