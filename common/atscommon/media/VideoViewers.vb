Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary>
''' What the video viewers share (they stand where the native nortevio video decoders were): the
''' last decoded frame, drawn into the host window from the video source to the destination
''' rectangle, and handed out as a DIB (BITMAPINFOHEADER and 32-bit pixels in unmanaged memory,
''' valid until the next decode or Close). No dewarp renderer is at hand: while a composition is
''' set up, the output image has the mode's size and holds the decoded frame in each of its views
''' (quad: four, a ceiling panorama: two above each other, else one); the position is kept.
''' </summary>
Public MustInherit Class BaseVideoViewer
    Implements IDisposable

    Protected host As Control
    Private frame As Bitmap
    Private output As Bitmap
    Private frametime As Long
    Private source As Rectangle
    Private destination As Rectangle
    Private decodeddib As New DIBBuffer
    Private snapshotdib As New DIBBuffer
    Private pan As Single
    Private tilt As Single
    Private zoom As Single
    Private dewarptilt, dewarpwidth, dewarpaspect, dewarpcomposition As Integer

    ''' <summary>A JPEG image decoded with System.Drawing, or Nothing when it does not decode.</summary>
    Protected Shared Function decodejpeg(data As Byte(), offset As Integer, size As Integer) As Bitmap
        Try
            Using stream As New IO.MemoryStream(data, offset, size), image As New Bitmap(stream)
                Return New Bitmap(image)
            End Using
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>Keeps the decoded frame (Nothing: none) and shows it in the host window.</summary>
    Protected Function showframe(decoded As Bitmap, time As Long, ByRef width As Integer, ByRef height As Integer) As Boolean
        If decoded Is Nothing Then Return False
        SyncLock Me
            frame?.Dispose()
            frame = decoded
            frametime = time
            output?.Dispose()
            output = If(dewarpcomposition > 0, dewarped(decoded), Nothing)
        End SyncLock
        width = decoded.Width
        height = decoded.Height
        If host IsNot Nothing AndAlso host.IsHandleCreated Then host.BeginInvoke(New MethodInvoker(Sub() host?.Invalidate()))
        Return True
    End Function

    ''' <summary>The frame as a DIB, its rows top-down or bottom-up.</summary>
    Protected Sub exportframe(topdown As Boolean, ByRef infoptr As Long, ByRef dataptr As Long, ByRef datasize As Integer)
        SyncLock Me
            If frame IsNot Nothing Then decodeddib.Fill(frame, topdown, infoptr, dataptr, datasize)
        End SyncLock
    End Sub

    ''' <summary>Draws the frame into the host window; -1 when there is none to draw.</summary>
    Public Function RepaintVideo() As Integer
        SyncLock Me
            If frame Is Nothing OrElse host Is Nothing Then Return -1
            Using graphics = host.CreateGraphics()
                Dim shown = If(output, frame)
                graphics.DrawImage(shown, If(destination.IsEmpty, host.ClientRectangle, destination), If(source.IsEmpty, New Rectangle(Point.Empty, shown.Size), source), GraphicsUnit.Pixel)
            End Using
        End SyncLock
        Return 0
    End Function

    Public Sub SetVideoSource(x As Integer, y As Integer, width As Integer, height As Integer)
        source = New Rectangle(x, y, width, height)
    End Sub

    Public Sub SetVideoDestination(x As Integer, y As Integer, width As Integer, height As Integer)
        destination = New Rectangle(x, y, width, height)
    End Sub

    ''' <summary>The shown frame as a bottom-up DIB, valid until UnlockSnapshot; 0 pointers when there is none.</summary>
    Public Sub LockSnapshot(ByRef infoptr As Long, ByRef dataptr As Long, ByRef datasize As Integer, ByRef timestamp As Long)
        SyncLock Me
            infoptr = 0
            dataptr = 0
            datasize = 0
            If frame Is Nothing Then Return
            snapshotdib.Fill(frame, False, infoptr, dataptr, datasize)
            timestamp = frametime
        End SyncLock
    End Sub

    Public Sub UnlockSnapshot()
        snapshotdib.Free()
    End Sub

    Public Sub SetupDewarpEffect2(lensprofiledata As Single(), tiltorientation As Integer, outputwidth As Integer, aspectratio As Integer)
        dewarptilt = tiltorientation
        dewarpwidth = outputwidth
        dewarpaspect = aspectratio
    End Sub

    Public Sub SetupDewarpComposition(composition As Integer)
        dewarpcomposition = composition
    End Sub

    ''' <summary>The output of a composition at the size the surfaces compute from the decoded one.</summary>
    Private Function dewarped(decoded As Bitmap) As Bitmap
        Dim height = CInt(dewarpwidth * decoded.Height / decoded.Width)
        If dewarpcomposition = 1 OrElse (dewarpcomposition = 2 AndAlso dewarptilt <> 1) Then
            height = If(dewarpaspect = 1, CInt(dewarpwidth * 3 / 4), If(dewarpaspect = 2, CInt(dewarpwidth * 9 / 16), If(dewarpaspect = 3, CInt(dewarpwidth * 10 / 16), height)))
        End If
        If dewarptilt = 1 AndAlso dewarpcomposition = 2 Then height \= 2
        Dim factor = If(dewarpcomposition = 2 OrElse dewarpcomposition = 4, 2, 1)
        Dim result As New Bitmap(dewarpwidth * factor, height * factor)
        Dim columns = If(dewarpcomposition = 4, 2, 1)
        Dim rows = If(dewarpcomposition = 4 OrElse (dewarpcomposition = 2 AndAlso dewarptilt = 1), 2, 1)
        Using graphics = System.Drawing.Graphics.FromImage(result)
            For view = 0 To columns * rows - 1
                graphics.DrawImage(decoded, New Rectangle((view Mod columns) * result.Width \ columns, (view \ columns) * result.Height \ rows, result.Width \ columns, result.Height \ rows))
            Next
        End Using
        Return result
    End Function

    Public Sub SetInitialDewarpPosition(panstep As Single, tiltstep As Single, zoomstep As Single)
        SetDewarpPosition(panstep, tiltstep, zoomstep)
    End Sub

    Public Sub SetDewarpPosition(panstep As Single, tiltstep As Single, zoomstep As Single)
        pan = panstep
        tilt = tiltstep
        zoom = zoomstep
    End Sub

    Public Sub GetDewarpPosition(ByRef panstep As Single, ByRef tiltstep As Single, ByRef zoomstep As Single)
        panstep = pan
        tiltstep = tilt
        zoomstep = zoom
    End Sub

    Public Overridable Sub Close()
        SyncLock Me
            host = Nothing
            frame?.Dispose()
            frame = Nothing
            output?.Dispose()
            output = Nothing
            dewarpcomposition = 0
            decodeddib.Free()
        End SyncLock
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
        snapshotdib.Free()
    End Sub

End Class

''' <summary>A frame as a BITMAPINFOHEADER followed by its 32-bit pixels, in unmanaged memory.</summary>
Friend Class DIBBuffer

    Private memory As IntPtr
    Private capacity As Integer

    Public Sub Fill(frame As Bitmap, topdown As Boolean, ByRef infoptr As Long, ByRef dataptr As Long, ByRef datasize As Integer)
        Dim stride = frame.Width * 4
        datasize = stride * frame.Height
        If capacity < 40 + datasize Then
            Free()
            memory = Marshal.AllocHGlobal(40 + datasize)
            capacity = 40 + datasize
        End If
        Dim header(39) As Byte
        BitConverter.GetBytes(40).CopyTo(header, 0)
        BitConverter.GetBytes(frame.Width).CopyTo(header, 4)
        BitConverter.GetBytes(If(topdown, -frame.Height, frame.Height)).CopyTo(header, 8)
        BitConverter.GetBytes(1S).CopyTo(header, 12)
        BitConverter.GetBytes(32S).CopyTo(header, 14)
        BitConverter.GetBytes(datasize).CopyTo(header, 20)
        Marshal.Copy(header, 0, memory, 40)
        Dim bits = frame.LockBits(New Rectangle(Point.Empty, frame.Size), ImageLockMode.ReadOnly, PixelFormat.Format32bppRgb)
        Dim row(stride - 1) As Byte
        For y = 0 To frame.Height - 1
            Marshal.Copy(bits.Scan0 + y * bits.Stride, row, 0, stride)
            Marshal.Copy(row, 0, memory + 40 + If(topdown, y, frame.Height - 1 - y) * stride, stride)
        Next
        frame.UnlockBits(bits)
        infoptr = memory.ToInt64()
        dataptr = infoptr + 40
    End Sub

    Public Sub Free()
        If memory <> IntPtr.Zero Then Marshal.FreeHGlobal(memory)
        memory = IntPtr.Zero
        capacity = 0
    End Sub

End Class

''' <summary>The MJPEG viewer: JPEG frames decoded with System.Drawing.</summary>
Public Class VideoMJPEGViewer
    Inherits BaseVideoViewer

    ''' <summary>Shows the frames in the window of windowhandle (0: none).</summary>
    Public Sub Open(windowhandle As Long)
        host = Control.FromHandle(New IntPtr(windowhandle))
    End Sub

    ''' <summary>Decodes a frame into a DIB, top-down when orientation is not 0; -1 when it does not decode.</summary>
    Public Function RenderMJPEGSampleDec1Flip(data As Byte(), size As Integer, offset As Integer, reserved As Integer, ByRef width As Integer, ByRef height As Integer, ByRef infoptr As Long, ByRef dataptr As Long, ByRef datasize As Integer, orientation As Integer) As Integer
        If Not showframe(decodejpeg(data, offset, size), 0, width, height) Then Return -1
        exportframe(orientation <> 0, infoptr, dataptr, datasize)
        Return 0
    End Function

    ''' <summary>Shows a frame and hands out its pixels top-down.</summary>
    Public Sub RenderMJPEGSampleDec2(data As Byte(), size As Integer, offset As Integer, timestamp As Long, ByRef width As Integer, ByRef height As Integer, ByRef dataptr As Long, ByRef datasize As Integer)
        Dim infoptr As Long
        If showframe(decodejpeg(data, offset, size), timestamp, width, height) Then exportframe(True, infoptr, dataptr, datasize)
    End Sub

    Public Sub RenderMJPEGSampleEx(data As Byte(), size As Integer, offset As Integer, timestamp As Long, actiondatasize As Integer, actiondataoffset As Integer, ByRef width As Integer, ByRef height As Integer)
        showframe(decodejpeg(data, offset, size), timestamp, width, height)
    End Sub

    Public Sub AttachDewarpRenderer(windowhandle As Long)
    End Sub

    Public Sub DetachDewarpRenderer()
        SetupDewarpComposition(0)
    End Sub

End Class

''' <summary>
''' The MPEG viewer: it opens on a long media type (cCommon.CreateLongMediaTypeData) and decodes
''' through MPEGVideoCodec, MJPEG with System.Drawing.
''' </summary>
Public Class VideoMPEGViewer
    Inherits BaseVideoViewer

    Private window As Control
    Private codec As MPEGVideoCodec

    Public Sub Prepare(windowhandle As Long)
        window = Control.FromHandle(New IntPtr(windowhandle))
    End Sub

    Public Sub Unprepare()
        window = Nothing
    End Sub

    ''' <summary>
    ''' Opens the decoder; renderer 0 decodes only, the others show the frames in the prepared
    ''' window. Returns 0 and the stream's size, or -1 without a media type.
    ''' </summary>
    Public Function Open(renderer As Integer, mediatypeid As Integer, colorspace As Integer, mediatype As Byte(), mediatypesize As Integer, ByRef width As Integer, ByRef height As Integer) As Integer
        Close()
        If mediatype Is Nothing OrElse mediatypesize < 16 Then Return -1
        codec = New MPEGVideoCodec(mediatype)
        width = codec.width
        height = codec.height
        host = If(renderer = 0, Nothing, window)
        Return 0
    End Function

    Public Function Open3(renderer As Integer, mediatypeid As Integer, colorspace As Integer, mediatype As Byte(), mediatypesize As Integer, ByRef width As Integer, ByRef height As Integer) As Integer
        Return Open(renderer, mediatypeid, colorspace, mediatype, mediatypesize, width, height)
    End Function

    Private Function render(data As Byte(), size As Integer, offset As Integer, timestamp As Long) As Boolean
        If codec Is Nothing Then Return False
        Dim width, height As Integer
        Return showframe(If(codec.videotype = SAMPLEVIDEOTYPE.MJPG, decodejpeg(data, offset, size), codec.Decode(size)), timestamp, width, height)
    End Function

    Public Function RenderMPEGVideoSample(flags As Integer, data As Byte(), size As Integer, offset As Integer, timestamp As Long, overlay As Long, actiondatasize As Integer, actiondataoffset As Integer) As Integer
        Return If(render(data, size, offset, timestamp), 0, -1)
    End Function

    ''' <summary>Decodes a frame and hands out its pixels bottom-up.</summary>
    Public Function RenderMPEGVideoSampleDec(flags As Integer, data As Byte(), size As Integer, offset As Integer, timestamp As Long, ByRef timedifference As Long, ByRef dataptr As Long, ByRef datasize As Integer) As Integer
        If Not render(data, size, offset, timestamp) Then Return -1
        Dim infoptr As Long
        exportframe(False, infoptr, dataptr, datasize)
        Return 0
    End Function

    ''' <summary>Decodes a frame into a DIB, top-down when orientation is not 0.</summary>
    Public Function RenderMPEGVideoSampleDec1(flags As Integer, data As Byte(), size As Integer, offset As Integer, orientation As Integer, ByRef infoptr As Long, ByRef dataptr As Long, ByRef datasize As Integer) As Integer
        If Not render(data, size, offset, 0) Then Return -1
        exportframe(orientation <> 0, infoptr, dataptr, datasize)
        Return 0
    End Function

    Public Overrides Sub Close()
        codec = Nothing
        MyBase.Close()
    End Sub

End Class
