Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports NUnit.Framework
Imports atscommon
Imports pritelio

<TestFixture>
Public Class PritelioTests

    ' A 64 x 48 JPEG sample: red on the left, green on the right.
    Private Shared Function jpegsample() As MediaSample
        Using image As New Bitmap(64, 48), stream As New IO.MemoryStream
            Using graphics = System.Drawing.Graphics.FromImage(image)
                graphics.Clear(Color.FromArgb(200, 30, 40))
                graphics.FillRectangle(New SolidBrush(Color.FromArgb(20, 180, 60)), 32, 0, 32, 48)
            End Using
            image.Save(stream, ImageFormat.Jpeg)
            Dim payload = stream.ToArray()
            Dim sample = MediaSample.FromParams(SAMPLEMEDIATYPE.VIDEO, CShort(SAMPLEVIDEOSUBTYPE.MPEJPEG), 1S, payload.Length, 637000000000000000L, 0L)
            payload.CopyTo(sample.samplebuffer, 28)
            Return sample
        End Using
    End Function

    Private Shared Sub assertcolor(actual As Color, expected As Color)
        Assert.That(Math.Abs(CInt(actual.R) - expected.R) + Math.Abs(CInt(actual.G) - expected.G) + Math.Abs(CInt(actual.B) - expected.B), [Is].LessThan(40), actual.ToString())
    End Sub

    <Test>
    Public Sub BaseViewerShowsAJPEGSampleScaledIntoItsSurface()
        Using form As New Form With {.ClientSize = New Size(400, 200), .StartPosition = FormStartPosition.Manual, .Location = Point.Empty}
            Dim viewer As New BaseViewer With {.CaptionVisible = False, .FooterVisible = False, .Dock = DockStyle.Fill}
            form.Controls.Add(viewer)
            form.Show()
            viewer.SetVideoOption(BaseViewer.VIDEOOPTIONS.VIDEOUPSAMPLE, True)
            viewer.Open(New Byte() {}, New Byte() {}, New Byte() {}, 0, 0, 10)
            viewer.RenderSample(jpegsample())
            For i = 1 To 20
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Next

            ' 64 x 48 grows to the viewer's height with its aspect kept, centred.
            Assert.That(viewer.GetNativeVideoSize(), [Is].EqualTo(New Size(64, 48)))
            Assert.That(viewer.GetRenderTimestamp(), [Is].EqualTo(637000000000000000L))
            Dim surface = viewer.Controls.OfType(Of VideoDIBSurface)().Single()
            Assert.That(surface.Visible, [Is].True)
            Assert.That(surface.Bounds, [Is].EqualTo(New Rectangle(66, 0, 267, 200)))
            Using shot As New Bitmap(surface.Width, surface.Height)
                Using graphics = System.Drawing.Graphics.FromImage(shot)
                    graphics.CopyFromScreen(surface.PointToScreen(Point.Empty), Point.Empty, shot.Size)
                End Using
                assertcolor(shot.GetPixel(3, 100), Color.FromArgb(200, 30, 40))
                assertcolor(shot.GetPixel(120, 190), Color.FromArgb(200, 30, 40))
                assertcolor(shot.GetPixel(150, 10), Color.FromArgb(20, 180, 60))
                assertcolor(shot.GetPixel(263, 100), Color.FromArgb(20, 180, 60))
            End Using

            viewer.Close()
            Assert.That(surface.Visible, [Is].False)
            Assert.That(viewer.GetNativeVideoSize(), [Is].EqualTo(Size.Empty))
        End Using
    End Sub

    <Test>
    Public Sub ReplayControllerRaisesTheDirectionAndSpeedOfItsButtons()
        Dim controller As New ReplayController With {.AllowBackward = False}
        Dim events As New List(Of String)
        AddHandler controller.DirectionChanged, Sub(direction) events.Add("direction " & direction)
        AddHandler controller.SpeedChanged, Sub(numerator, denominator) events.Add(numerator & ":" & denominator)
        AddHandler controller.Skip, Sub(direction) events.Add("skip " & direction)
        Dim click = Sub(name As String) CType(controller.Controls(name), telmevia.SkinButton).PerformClick()

        ' backward is refused while not allowed; a repeated direction is silent
        click("backwardbutton")
        click("forwardbutton")
        click("forwardbutton")
        controller.AllowBackward = True
        click("backwardbutton")
        click("pausebutton")
        click("pausebutton")
        click("skipbackbutton")
        Assert.That(events, [Is].EqualTo({"direction 1", "direction -1", "direction 0", "skip -1"}))

        ' speed steps by powers of two between 1:16 and 16:1
        events.Clear()
        For i = 1 To 5
            click("fasterbutton")
        Next
        Assert.That(controller.GetSpeed(), [Is].EqualTo(16.0))
        For i = 1 To 9
            click("slowerbutton")
        Next
        Assert.That(events, [Is].EqualTo({"2:1", "4:1", "8:1", "16:1", "8:1", "4:1", "2:1", "1:1", "1:2", "1:4", "1:8", "1:16"}))

        ' the player's space key toggles between play and pause
        events.Clear()
        controller.ForceAction(ReplayAction.TOGGLE)
        controller.ForceAction(ReplayAction.TOGGLE)
        controller.ForceAction(ReplayAction.SPEEDINCREASE)
        Assert.That(events, [Is].EqualTo({"direction 1", "direction 0", "1:8"}))
    End Sub

    <Test>
    Public Sub AudioPlayerEndsItsPlayThreadWhenDisposed()
        Dim player As New ManagedAudioMPEGPlayer(STREAMSOURCE.FILE)
        player.RenderAudioSample(MediaSample.FromParams(SAMPLEMEDIATYPE.AUDIO, 40S, 1S, 100, 637000000000000000L, 0L))
        Dim playthread = CType(GetType(ManagedAudioMPEGPlayer).GetField("playthread", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(player), Threading.Thread)
        ' The player calls only Dispose when it closes.
        player.Dispose()
        Assert.That(playthread.Join(5000), [Is].True)
    End Sub

End Class
