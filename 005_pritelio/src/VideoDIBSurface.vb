' Hosts a native MJPEG viewer that draws straight into this control's window, with optional
' fisheye dewarping, decoded-pixel callbacks and bitmap snapshots. Open hands the window handle to
' the viewer, and the same handle is reused when a dewarp renderer is attached. Dewarp parameters
' are only stored by SetupDewarpEffect; they take effect on the next RenderMJPEGSample after
' SetupDewarpComposition changes the composition. RenderMJPEGSample also rewrites the caller's
' size to the dewarped output size, and Snapshot turns locked viewer memory into a BMP file raised
' on the UI thread.
Imports System.Text
Imports System.Windows.Forms
Imports atstiming
Imports System.Runtime.InteropServices
Imports System.Drawing.Bitmap

Public Class VideoDIBSurface
    Inherits System.Windows.Forms.Control
    Public Event SnapshotProvided(data() As Byte, timestamp As Long)
    Public Event DecodedCallback(bitmapdata() As Byte, bitmapdatasize As Integer, width As Integer, height As Integer, orientation As Integer, keyframe As Boolean)
    Public visiblecore As Boolean

    Private Const BITMAPFILEHEADERSIZE As Integer = 14
    Private Const BITMAPINFOHEADERSIZE As Integer = 40
    Private Const BI_RGB As Integer = 0

    Dim coreviewer As New atscommon.VideoMJPEGViewer

    Dim openflag As Boolean
    Dim dewarplensprofiledata() As Single
    Dim dewarptiltorientation, dewarpoutputwidth, dewarpaspectratio, dewarpcomposition As Integer
    Dim dewarpconfigflag As Boolean

    Dim nativesize As Size
    Dim decodeflag As Boolean

    Dim windowhandle As Long

    ''' <summary>
    ''' Both styles, together with the empty OnPaintBackground, stop WinForms from erasing the
    ''' window, so the viewer's drawing is not painted over between frames.
    ''' </summary>
    Public Sub New()
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        coreviewer.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Public Sub Open()
        windowhandle = Handle.ToInt64
        coreviewer.Open(windowhandle)
        openflag = True
    End Sub

    Public Sub SetRenderingOptions(highfps As Integer, usegpu As Integer, threading As Boolean, forcergb As Boolean)

    End Sub

    ''' <summary>
    ''' Clearing dewarpcomposition to 0 means any later SetupDewarpComposition with a nonzero value
    ''' counts as a change and sets up dewarping again.
    ''' </summary>
    Public Sub Close()
        openflag = False
        coreviewer.Close()
        dewarplensprofiledata = Nothing
        dewarptiltorientation = 0
        dewarpoutputwidth = 0
        dewarpaspectratio = 0
        dewarpcomposition = 0
    End Sub

    ''' <summary>
    ''' videosize is ByRef: the viewer fills in the decoded frame size, and when dewarping is active
    ''' this method then replaces it with the output size.
    ''' </summary>
    Public Sub RenderMJPEGSample(sample As atscommon.MediaSample, ByRef videosize As Size)
        Dim sampletime As Long

        Dim usecomposition As Integer
        ' The composition is captured before setup, so a missing lens profile can force this
        ' sample to render without dewarping.
        usecomposition = dewarpcomposition

        ' Dewarp setup is applied on the next rendered sample and then cleared. Without a lens
        ' profile no dewarp is attached for this setup, and dewarpcomposition is cleared.
        If dewarpconfigflag Then
            If dewarplensprofiledata Is Nothing Then
                usecomposition = 0
                dewarpcomposition = 0
            End If
            dewarpconfigflag = False

            coreviewer.DetachDewarpRenderer()

            If usecomposition > 0 Then
                coreviewer.AttachDewarpRenderer(windowhandle)
                coreviewer.SetupDewarpEffect2(dewarplensprofiledata, dewarptiltorientation, dewarpoutputwidth, dewarpaspectratio)
                coreviewer.SetupDewarpComposition(usecomposition)
            End If

        End If

        sampletime = sample.GetSnapshotTime
        Dim dopixeldataflag As Boolean
        ' decodeflag is read once, so each sample takes only one of the two render calls and
        ' copies pixels only if that call was the decoding one.
        dopixeldataflag = decodeflag
        Dim pixelptr As Long
        Dim actualpixellen As Integer

        If Not dopixeldataflag Then
            ' The payload given to the viewer starts at byte 28 of the sample buffer, and its
            ' length leaves out those first 28 bytes.
            coreviewer.RenderMJPEGSampleEx(sample.samplebuffer, sample.mediasize - 28, 28, sampletime, sample.actiondatasize, sample.actiondataoffset, videosize.Width, videosize.Height)
        Else
            coreviewer.RenderMJPEGSampleDec2(sample.samplebuffer, sample.mediasize - 28, 28, sampletime, videosize.Width, videosize.Height, pixelptr, actualpixellen)
        End If

        If videosize.Width > 0 AndAlso videosize.Height > 0 Then
            ' nativesize keeps the undewarped frame size, and DecodedCallback reports this size
            ' rather than the output size.
            nativesize = videosize
            If usecomposition > 0 Then
                ' Example: 1920x1080 with output width 1280 gives 1280*1080/1920 = 720;
                ' composition 1 with aspect 1 then gives 1280*3/4 = 960.
                videosize.Height = CInt(dewarpoutputwidth * videosize.Height / videosize.Width)
                If usecomposition = 1 OrElse (usecomposition = 2 AndAlso dewarptiltorientation <> 1) Then
                    Select Case dewarpaspectratio
                        Case 1
                            videosize.Height = CInt(dewarpoutputwidth * 3 / 4)
                        Case 2
                            videosize.Height = CInt(dewarpoutputwidth * 9 / 16)
                        Case 3
                            videosize.Height = CInt(dewarpoutputwidth * 10 / 16)
                    End Select
                End If
                ' Example: composition 2, tilt orientation 1, 1920x1080, width 1280: 720 halves to
                ' 360, then doubling gives 2560x720.
                If dewarptiltorientation = 1 AndAlso usecomposition = 2 Then videosize.Height = videosize.Height \ 2

                videosize.Width = dewarpoutputwidth

                If usecomposition = 2 OrElse usecomposition = 4 Then
                    videosize.Width = videosize.Width * 2
                    videosize.Height = videosize.Height * 2
                End If
            End If
        End If

        ' Native pixels are copied into a managed array before the event is raised, so handlers
        ' never touch viewer memory; orientation 1 and keyframe True are fixed values.
        If dopixeldataflag AndAlso actualpixellen > 0 Then
            Dim pixeldata(actualpixellen - 1) As Byte
            Marshal.Copy(New IntPtr(pixelptr), pixeldata, 0, actualpixellen)
            RaiseEvent DecodedCallback(pixeldata, actualpixellen, nativesize.Width, nativesize.Height, 1, True)
        End If


    End Sub

    Public Function Snapshot() As Boolean
        Dim cbptr, pixelptr, headerlen As Long
        Dim cbsize, filesize, offset As Integer

        coreviewer.LockSnapshot(cbptr, pixelptr, cbsize, headerlen)

        If pixelptr = 0 Then
            Return False
        End If

        ' The file is a 14-byte file header, a 40-byte info header copied from the viewer, then
        ' cbsize bytes of pixels, which start at offset 54.
        filesize = BITMAPFILEHEADERSIZE + BITMAPINFOHEADERSIZE + cbsize
        offset = BITMAPFILEHEADERSIZE + BITMAPINFOHEADERSIZE
        Dim snapshotdata(filesize - 1) As Byte

        ' 66 and 77 are ASCII "BM", the bitmap file signature.
        snapshotdata(0) = 66
        snapshotdata(1) = 77

        ' File size goes at offset 2 and pixel offset at offset 10, both written in machine byte
        ' order by BitConverter.
        Buffer.BlockCopy(BitConverter.GetBytes(filesize), 0, snapshotdata, 2, 4)
        Buffer.BlockCopy(BitConverter.GetBytes(offset), 0, snapshotdata, 10, 4)

        Dim cbheaderptr, pixeldataptr As IntPtr

        cbheaderptr = New IntPtr(cbptr)
        pixeldataptr = New IntPtr(pixelptr)

        Marshal.Copy(cbheaderptr, snapshotdata, BITMAPFILEHEADERSIZE, BITMAPINFOHEADERSIZE)
        Marshal.Copy(pixeldataptr, snapshotdata, BITMAPFILEHEADERSIZE + BITMAPINFOHEADERSIZE, cbsize)
        ' The viewer buffers stay locked until both copies into the managed array are done.
        coreviewer.UnlockSnapshot()

        ' BeginInvoke raises the event later on the UI thread; the timestamp argument carries
        ' headerlen from LockSnapshot.
        BeginInvoke(Sub()
                        RaiseEvent SnapshotProvided(snapshotdata, headerlen)
                    End Sub)

        Return True
    End Function

    Public Sub SetVideoSource(source As Rectangle)
        coreviewer.SetVideoSource(source.X, source.Y, source.Width, source.Height)
        coreviewer.RepaintVideo()
    End Sub

    Public Sub StartDecodeCallbacks()
        decodeflag = True
    End Sub

    Public Sub StopDecodeCallbacks()
        decodeflag = False
    End Sub

    ''' <summary>
    ''' Values are only stored here; they reach the viewer when a composition change sets
    ''' dewarpconfigflag.
    ''' </summary>
    Public Sub SetupDewarpEffect(lensprofiledata() As Single, tiltorientation As Integer, outputwidth As Integer, aspectratio As Integer)
        dewarplensprofiledata = lensprofiledata
        dewarptiltorientation = tiltorientation
        dewarpoutputwidth = outputwidth
        dewarpaspectratio = aspectratio
    End Sub

    Public Sub SetupDewarpComposition(composition As Integer)
        ' Repeating the current composition leaves the flag clear, so unchanged calls do not
        ' rebuild the dewarp renderer.
        If dewarpcomposition <> composition Then
            dewarpcomposition = composition
            dewarpconfigflag = True
        End If
    End Sub

    Public Sub SetInitialDewarpPosition(panstep As Single, tiltstep As Single, zoomstep As Single)
        coreviewer.SetInitialDewarpPosition(panstep, tiltstep, zoomstep)
    End Sub

    Public Sub SetDewarpPosition(panstep As Single, tiltstep As Single, zoomstep As Single)
        coreviewer.SetDewarpPosition(panstep, tiltstep, zoomstep)
    End Sub

    Public Sub GetDewarpPosition(ByRef panstep As Single, ByRef tiltstep As Single, ByRef zoomstep As Single)
        coreviewer.GetDewarpPosition(panstep, tiltstep, zoomstep)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim rc As Integer
        rc = coreviewer.RepaintVideo()
        ' A negative result from RepaintVideo means nothing was drawn, so the clip area is filled
        ' with BackColor, because background erasing is off.
        If rc < 0 Then
            Dim brush As New SolidBrush(BackColor)
            e.Graphics.FillRectangle(brush, e.ClipRectangle)
            brush.Dispose()
        End If
    End Sub

    Protected Overrides Sub OnPaintBackground(pevent As PaintEventArgs)

    End Sub

    Protected Overrides Sub OnSizeChanged(e As System.EventArgs)
        MyBase.OnSizeChanged(e)

        ' Keeps the viewer's destination rectangle matching the control's full client area after
        ' each resize.
        coreviewer.SetVideoDestination(0, 0, Width, Height)
    End Sub

End Class
