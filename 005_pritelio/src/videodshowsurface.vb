' Plays compressed video samples in a Windows Forms control through the wrapped VideoMPEGViewer.
' The viewer either draws into the control's window or returns decoded frames to listeners.
' RenderMPEGVideoSample opens or rebuilds the decoder only on a keyframe, through resetsurface and
' opencore. The configure routines pick a GPU decoding unit and the bitrate passed to the viewer.
' Settings changes and monitor changes only raise flags, which force that rebuild at the next
' keyframe. Snapshot wraps the viewer's locked frame into BMP file bytes, and dewarp settings are
' held until the next open.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports atscommon
Imports atsobservercommon
Imports atscommon.CommonShared

''' <summary>
''' Expected call order: New, then Open once the control has a handle and sits on a form, then the
''' optional options or dewarp setup, then RenderMPEGVideoSample for each sample, and finally Close;
''' a new decoder is only ever built while handling a keyframe.
''' </summary>
Public Class VideoDSHOWSurface
    Inherits Control

    ''' <summary>
    ''' Raised through BeginInvoke, so it runs on the control's UI thread; the array is a complete
    ''' BMP file and the Long is the viewer's snapshot time.
    ''' </summary>
    Public Event SnapshotProvided(data() As Byte, timestamp As Long)
    ''' <summary>
    ''' Raised only while StartDecodeCallbacks is in effect; orientation is always passed as -1 here
    ''' and the size is that of nativeoutputsize.
    ''' </summary>
    Public Event DecodedCallback(bitmapdata() As Byte, bitmapdatasize As Integer, width As Integer, height As Integer, orientation As Integer, keyframe As Boolean)
    ''' <summary>
    ''' Raised before each overlay render when videorenderer is above 1; a handler sets blend True
    ''' and supplies a bitmap at least blendsize large, which is locked as 32bpp ARGB for the viewer
    ''' to read.
    ''' </summary>
    Public Event MetaBlendBitmap(blendsize As Size, ByRef blend As Boolean, ByRef blendbitmap As Bitmap)

    Public visiblecore As Boolean

    Private Const WM_DISPLAYCHANGE As Integer = &H7E
    Private Const BITMAPFILEHEADERSIZE As Integer = 14
    Private Const BITMAPINFOHEADERSIZE As Integer = 40
    Private optionhighfps As Integer
    Private optionusegpu As Integer
    Private optionthreading As Boolean
    Private optionforcergb As Boolean
    Private videorenderer As Integer
    Private coreviewer As VideoMPEGViewer
    ''' <summary>
    ''' 0 means no usable decoder, so only a keyframe is accepted; 1 means a keyframe's media type
    ''' was accepted; any negative render status drops it back to 0.
    ''' </summary>
    Private mpegstatus As Integer
    Private currentmediatype As BaseMediaType
    ''' <summary>
    ''' Set when the GPU option or the dewarp composition changes; resetsurface clears it, so it
    ''' forces exactly one rebuild at the next keyframe.
    ''' </summary>
    Private mainconfigflag As Boolean
    Private hostform As Form
    Private dewarplensprofiledata() As Single
    Private dewarptiltorientation As Integer
    Private dewarpoutputwidth As Integer
    Private dewarpaspectratio As Integer
    Private dewarpcomposition As Integer
    ''' <summary>
    ''' Size reported by the viewer when it opens, before any dewarp resizing; it sizes the blend
    ''' bitmap lock.
    ''' </summary>
    Private nativedecodesize As Size
    ''' <summary>
    ''' Size after dewarp resizing in opencore; returned to callers as videosize and reported with
    ''' decoded frames.
    ''' </summary>
    Private nativeoutputsize As Size
    Private decodeflag As Boolean
    ''' <summary>
    ''' Set by hostmovedhandler when the control's centre lands on another screen, so the decoder is
    ''' rebuilt for that monitor at the next keyframe.
    ''' </summary>
    Private monitorconfigflag As Boolean
    Private monitorcenter As Point
    ''' <summary>
    ''' Starts at -1 so the first hostmovedhandler call always records a screen and raises
    ''' monitorconfigflag.
    ''' </summary>
    Private monitorindex As Integer = -1
    Private monitorscreens() As Screen
    Private windowhandle As Long
    ''' <summary>
    ''' Samples since the last keyframe, kept only so savegovlist can write them out when decoding
    ''' throws.
    ''' </summary>
    Private govlist As New List(Of MediaSample)

    Public Sub New()

        coreviewer = New VideoMPEGViewer
        ' With OnPaintBackground left empty, all drawing happens in OnPaint, so the background is
        ' not erased under the video.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)

        coreviewer.Dispose()

        MyBase.Dispose(disposing)

    End Sub

    Public Sub Open()

        ' Reading Handle forces the window to exist; the viewer is prepared against this window
        ' before anything is opened.
        windowhandle = Me.Handle.ToInt64
        coreviewer.Prepare(windowhandle)

        ' The screen list is captured once here; hostmovedhandler compares positions only against
        ' this list.
        monitorscreens = Screen.AllScreens

        hostform = Me.FindForm
        AddHandler hostform.LocationChanged, AddressOf hostmovedhandler
        ' Called once directly so the starting monitor is recorded before the first keyframe
        ' arrives.
        hostmovedhandler(hostform, New EventArgs)

    End Sub

    Public Sub SetRenderingOptions(highfps As Integer, usegpu As Integer, threading As Boolean, forcergb As Boolean)

        ' Only a change in the GPU setting forces a rebuild; the other options take effect the
        ' next time the decoder is rebuilt for another reason.
        If usegpu <> optionusegpu Then mainconfigflag = True
        optionhighfps = highfps
        optionusegpu = usegpu
        optionthreading = threading
        optionforcergb = forcergb

    End Sub

    Public Sub Close()

        If hostform IsNot Nothing Then
            RemoveHandler hostform.LocationChanged, AddressOf hostmovedhandler
        End If

        ' The decoder is closed before the viewer is unprepared; clearing mpegstatus and
        ' currentmediatype makes the next sample after a reopen wait for a keyframe and build a
        ' fresh decoder.
        coreviewer.Close()
        coreviewer.Unprepare()
        mpegstatus = 0
        currentmediatype = Nothing
        nativedecodesize = Size.Empty
        nativeoutputsize = Size.Empty
        dewarplensprofiledata = Nothing
        dewarptiltorientation = 0
        dewarpoutputwidth = 0
        dewarpaspectratio = 0
        dewarpcomposition = 0

    End Sub

    ''' <summary>
    ''' Decodes one sample either into the window, with an optional blend overlay, or into memory
    ''' for DecodedCallback. videosize is read as the frame size for MJPG keyframes and written back
    ''' as nativeoutputsize. A render exception writes the buffered group of samples to disk and
    ''' then throws.
    ''' </summary>
    Public Sub RenderMPEGVideoSample(sample As MediaSample, ByRef videosize As Size)

        Dim resetflag As Boolean
        Dim status As Integer
        Dim decodeddatapointer As Long
        Dim decodeddatasize As Integer
        ' Payload bytes begin at offset 28 of samplebuffer; keyframes add the media type's own
        ' data offset to this.
        Dim offset As Integer = 28
        Dim sampletype As SAMPLEVIDEOTYPE = MediaSample.GetVideoType(sample.mediasubtype)
        ' An unknown video type also drops mpegstatus, so decoding restarts at the next keyframe
        ' of a known type.
        If sampletype = SAMPLEVIDEOTYPE.NONE Then
            mpegstatus = 0
            Exit Sub
        End If

        If mpegstatus = 0 Then

            ' If control is not yet ready check for keyframe
            If Not sample.videokeyframe Then Exit Sub

        Else

            ' Non-keyframes of subtypes 23, 31, 42 and 12 are dropped unless the open media type
            ' id is 3, 4, 5 or 2 respectively; other subtypes pass through unchecked.
            If Not sample.videokeyframe Then
                If sample.mediasubtype = 23 Then
                    If currentmediatype.mediatypeid <> 3 Then Exit Sub
                ElseIf sample.mediasubtype = 31 Then
                    If currentmediatype.mediatypeid <> 4 Then Exit Sub
                ElseIf sample.mediasubtype = 42 Then
                    If currentmediatype.mediatypeid <> 5 Then Exit Sub
                ElseIf sample.mediasubtype = 12 Then
                    If currentmediatype.mediatypeid <> 2 Then Exit Sub
                End If
            End If

        End If

        ' First check if frame is keyframe
        If sample.videokeyframe Then

            ' Process media type
            Dim mediatype As BaseMediaType
            ' MJPG media types are built from the caller's videosize, while other types are parsed
            ' from the bytes after offset 28.
            If sampletype = SAMPLEVIDEOTYPE.MJPG Then
                mediatype = BaseMediaType.FromVideoType(sampletype, videosize.Width, videosize.Height)
            Else
                mediatype = BaseMediaType.FromDataShallow(sampletype, sample.samplebuffer, 28)
            End If
            If mediatype Is Nothing Then
                mpegstatus = 0
                Exit Sub
            End If

            ' Add to offset for rendering
            offset += mediatype.GetSampleDataOffset

            ' Check if graph should be reset
            mpegstatus = 1
            ' A rebuild happens on the first keyframe, on any media type change, or when a
            ' settings or monitor flag is pending.
            resetflag = currentmediatype Is Nothing OrElse currentmediatype.IsDifferentFrom(mediatype) OrElse mainconfigflag OrElse monitorconfigflag
            If resetflag Then
                resetsurface(mediatype)
                ' After a rebuild, the start is moved back by the configuration size, so those
                ' bytes go to the newly opened decoder together with the frame. For example, with
                ' a data offset of 40 and a config size of 30, the offset goes 28, then 68, then
                ' 38.
                offset -= currentmediatype.mediaconfigsize
            End If

        End If

        ' Snapshot logic
        Dim snaptime As Long = sample.GetSnapshotTime

        ' The flag is read once, so the render branch and the callback branch below agree for this
        ' sample.
        Dim decodemode As Boolean = decodeflag
        ' A keyframe starts a new group; the list is also emptied once it exceeds 120 entries, so
        ' it never holds more than 121 samples.
        If sample.videokeyframe OrElse govlist.Count > 120 Then govlist.Clear()
        govlist.Add(sample)

        ' Render video into overlay
        Dim realtimeoverlay As Long = 0
        If Not decodemode Then
            Dim blendasbitmap As Boolean = False
            Dim blendbitmap As Bitmap = Nothing
            Dim blenddata As BitmapData = Nothing
            ' An overlay pointer of -1 tells the viewer a blend was requested without a bitmap; 0
            ' means no blend.
            If videorenderer > 1 Then
                RaiseEvent MetaBlendBitmap(nativedecodesize, blendasbitmap, blendbitmap)
                If blendasbitmap Then
                    If blendbitmap Is Nothing Then
                        realtimeoverlay = -1
                    Else
                        ' The lock uses nativedecodesize from the origin, so the supplied bitmap
                        ' must be at least that large.
                        blenddata = blendbitmap.LockBits(New Rectangle(Point.Empty, nativedecodesize), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
                        realtimeoverlay = blenddata.Scan0.ToInt64
                    End If
                End If
            End If

            Try
                ' The payload length is the sample size minus the computed offset; the action data
                ' size and offset are passed through unchanged.
                status = coreviewer.RenderMPEGVideoSample(If(sample.videokeyframe, 1, 0), sample.samplebuffer, sample.mediasize - offset, offset, snaptime, realtimeoverlay, sample.actiondatasize, sample.actiondataoffset)
            Catch ex As Exception
                ' The overlay is unlocked first because savegovlist always throws, so the unlock
                ' below would not be reached.
                If blenddata IsNot Nothing Then blendbitmap.UnlockBits(blenddata)
                savegovlist()
            End Try

            Dim i As Integer
            ' Right after a rebuild with an overlay renderer, a failed render is retried up to 16
            ' times, 250 ms apart, so for about 4 seconds at most; only a status of exactly 0
            ' stops the loop early.
            If resetflag AndAlso status < 0 AndAlso videorenderer > 1 Then
                Try
                    For i = 0 To 15
                        Threading.Thread.Sleep(250)
                        status = coreviewer.RenderMPEGVideoSample(If(sample.videokeyframe, 1, 0), sample.samplebuffer, sample.mediasize - offset, offset, snaptime, realtimeoverlay, sample.actiondatasize, sample.actiondataoffset)
                        If status = 0 Then Exit For
                    Next
                Catch ex As Exception
                    If blenddata IsNot Nothing Then blendbitmap.UnlockBits(blenddata)
                    Throw
                End Try
            End If

            blendbitmap?.UnlockBits(blenddata)
        Else
            Dim decodeddatadiff As Long

            Try
                ' In decode mode, the viewer returns a pointer and size for the decoded frame
                ' instead of drawing it.
                status = coreviewer.RenderMPEGVideoSampleDec(If(sample.videokeyframe, 1, 0), sample.samplebuffer, sample.mediasize - offset, offset, snaptime, decodeddatadiff, decodeddatapointer, decodeddatasize)
            Catch ex As Exception
                savegovlist()
            End Try
        End If
        ' A failed render makes the next accepted sample a keyframe, which then triggers a rebuild
        ' because mpegstatus and the flags are checked again.
        If status < 0 Then mpegstatus = 0

        ' Set even on failure; it is Size.Empty after a rebuild whose open failed.
        videosize = nativeoutputsize

        ' Pass bitmaps
        If decodemode AndAlso decodeddatasize > 0 Then
            Dim decodeddata() As Byte
            ReDim decodeddata((decodeddatasize - 1))
            ' The decoded frame is copied into a managed array before the event is raised, so
            ' handlers never hold the native pointer.
            Marshal.Copy(New IntPtr(decodeddatapointer), decodeddata, 0, decodeddatasize)
            RaiseEvent DecodedCallback(decodeddata, decodeddatasize, nativeoutputsize.Width, nativeoutputsize.Height, -1, sample.videokeyframe)
        End If

    End Sub

    ''' <summary>
    ''' Returns False without unlocking when the viewer has no frame. Otherwise it builds BMP file
    ''' bytes: a 14-byte file header, an optional 40-byte info header, then the pixel data.
    ''' </summary>
    Public Function Snapshot() As Boolean

        Dim bitmapinfoptr As Long
        Dim bitmapdataptr As Long
        Dim bitmapdatasize As Integer
        Dim snaptime As Long
        Dim framedata() As Byte
        coreviewer.LockSnapshot(bitmapinfoptr, bitmapdataptr, bitmapdatasize, snaptime)

        If bitmapdataptr = 0 Then Return False

        ' For example, with 1,228,800 pixel bytes and an info header, filesize is 14 + 40 +
        ' 1,228,800 = 1,228,854.
        Dim filesize As Integer = BITMAPFILEHEADERSIZE + bitmapdatasize
        If bitmapinfoptr > 0 Then filesize += BITMAPINFOHEADERSIZE
        ' 54 is the file header plus the info header, the usual pixel data offset.
        Dim bitmapoffset As Integer = 54
        ReDim framedata((filesize - 1))

        ' The bytes 66 and 77 are the ASCII letters "BM", the standard bitmap file signature.
        framedata(0) = 66 : framedata(1) = 77

        Buffer.BlockCopy(BitConverter.GetBytes(filesize), 0, framedata, 2, 4)
        Buffer.BlockCopy(BitConverter.GetBytes(bitmapoffset), 0, framedata, 10, 4)

        If bitmapinfoptr > 0 Then
            Marshal.Copy(New IntPtr(bitmapinfoptr), framedata, BITMAPFILEHEADERSIZE, BITMAPINFOHEADERSIZE)
        Else
            ' Without an info header, the pixel data starts right after the file header at 14, and
            ' the offset field is rewritten to match.
            bitmapoffset -= BITMAPINFOHEADERSIZE
            Buffer.BlockCopy(BitConverter.GetBytes(bitmapoffset), 0, framedata, 10, 4)
        End If
        Marshal.Copy(New IntPtr(bitmapdataptr), framedata, bitmapoffset, bitmapdatasize)

        coreviewer.UnlockSnapshot()
        ' The viewer's buffer is unlocked before the event is queued; the event receives the
        ' managed copy on the UI thread.
        Me.BeginInvoke(Sub()

                           RaiseEvent SnapshotProvided(framedata, snaptime)

                       End Sub)

        Return True

    End Function


    Public Sub SetVideoSource(source As Rectangle)

        coreviewer.SetVideoSource(source.X, source.Y, source.Width, source.Height)
        ' Repaints at once so the new source rectangle shows without waiting for another frame.
        coreviewer.RepaintVideo()

    End Sub

    Public Sub StartDecodeCallbacks()

        decodeflag = True

    End Sub

    Public Sub StopDecodeCallbacks()

        decodeflag = False

    End Sub

    '##############################################################################
    '##############################################################################

    Public Sub SetupDewarpEffect(lensprofiledata() As Single, tiltorientation As Integer, outputwidth As Integer, aspectratio As Integer)

        ' Stored only; the values reach the viewer in opencore, so they take effect at the next
        ' rebuild.
        dewarplensprofiledata = lensprofiledata
        dewarptiltorientation = tiltorientation
        dewarpoutputwidth = outputwidth
        dewarpaspectratio = aspectratio

    End Sub

    Public Sub SetupDewarpComposition(composition As Integer)

        ' Only a real change forces a rebuild at the next keyframe.
        If dewarpcomposition <> composition Then
            dewarpcomposition = composition
            mainconfigflag = True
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

    Public Function TryConfigureMJPG(videowidth As Integer, videoheight As Integer) As Boolean

        Dim bitrate As Integer = 10000000
        configureMJPG(videowidth, videoheight, bitrate, True)
        ' Starts from 10000000 and returns True only if the MJPG configuration raised the bitrate
        ' to at least 20054016, which requires a GPU unit to be chosen. It can also raise
        ' videorenderer to 2 as a side effect.
        Return bitrate >= 20054016

    End Function

    '##############################################################################

    Protected Overrides Sub OnPaint(e As PaintEventArgs)

        ' A negative repaint result means nothing was drawn, so the damaged area is filled with
        ' BackColor instead.
        If coreviewer.RepaintVideo() < 0 Then

            Dim fillbrush As New SolidBrush(Me.BackColor)
            e.Graphics.FillRectangle(fillbrush, e.ClipRectangle)
            fillbrush.Dispose()

        End If

    End Sub

    ''' <summary>
    ''' Left empty so the background is never erased before the video repaint, which would flicker.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(pevent As PaintEventArgs)

    End Sub

    Protected Overrides Sub OnSizeChanged(e As EventArgs)

        MyBase.OnSizeChanged(e)

        ' Keeps the viewer's output rectangle matched to the control's client size.
        coreviewer.SetVideoDestination(0, 0, Me.Width, Me.Height)

    End Sub

    '##############################################################################

    Private Sub opencore(composition As Integer)

        ' Without a lens profile, dewarping is turned off whatever composition was requested.
        If dewarplensprofiledata Is Nothing Then composition = 0

        ' Renderer 3 is the dewarp path; renderer 1 can be raised to 2 by the configure routines
        ' below.
        If composition > 0 Then videorenderer = 3 Else videorenderer = 1

        Dim mediasubtype() As Byte = Nothing
        Dim mediasubtypesize As Integer
        Dim mediabitrate As Integer
        Dim mediawidth As Integer
        Dim mediaheight As Integer

        Dim mediaseries As Integer = currentmediatype.mediaseries
        Dim samplevideotype As SAMPLEVIDEOTYPE
        ' Only media series 100 gets a codec-specific bitrate and long media type data; other
        ' series open with no subtype data and a size of 0.
        If mediaseries = 100 Then
            mediabitrate = 10000000 ' equivalent of 35fps
            CommonShared.ParseShortMediaTypeData(currentmediatype.mediatypedata, samplevideotype, mediawidth, mediaheight)
            If samplevideotype = SAMPLEVIDEOTYPE.H264 Then
                configureH264(mediawidth, mediaheight, mediabitrate)
            ElseIf samplevideotype = SAMPLEVIDEOTYPE.H265 Then
                configureH265(mediawidth, mediaheight, mediabitrate)
            ElseIf samplevideotype = SAMPLEVIDEOTYPE.AV1 Then
                configureAV1(mediawidth, mediaheight, mediabitrate)
            ElseIf samplevideotype = SAMPLEVIDEOTYPE.MJPG Then
                configureMJPG(mediawidth, mediaheight, mediabitrate, False)
            End If
            mediasubtypesize = CreateLongMediaTypeData(mediasubtype, samplevideotype, mediawidth, mediaheight, mediabitrate)
        End If

        Dim nativedecodesize As Size
        ' The local nativedecodesize shadows the field; the viewer fills it with its decode size
        ' through ByRef.
        Dim status As Integer = coreviewer.Open(videorenderer, currentmediatype.mediatypeid, 0, mediasubtype, mediasubtypesize, nativedecodesize.Width, nativedecodesize.Height)
        ' Keeps the subtype array reachable until the native Open call has returned.
        GC.KeepAlive(mediasubtype)
        ' The field keeps the raw decoder size; only the local copy is resized for dewarping
        ' below.
        Me.nativedecodesize = nativedecodesize

        If status >= 0 Then

            If videorenderer = 3 Then
                coreviewer.SetupDewarpEffect2(dewarplensprofiledata, dewarptiltorientation, dewarpoutputwidth, dewarpaspectratio)
                coreviewer.SetupDewarpComposition(composition)
                ' Scales the height to the dewarp output width, keeping the source ratio. VB
                ' division yields a Double that is rounded on assignment; for example, 1280 × 1080
                ' / 1920 gives 720.
                nativedecodesize.Height = dewarpoutputwidth * nativedecodesize.Height / nativedecodesize.Width

                ' Single-view composition 1, or composition 2 unless tilt orientation is 1,
                ' replaces the height with a fixed aspect ratio. For example, an output width of
                ' 1280 at aspect 2 gives 720; an unlisted aspect keeps the scaled height.
                If composition = 1 OrElse (composition = 2 AndAlso dewarptiltorientation <> 1) Then
                    Select Case dewarpaspectratio
                        Case 1 ' 4:3
                            nativedecodesize.Height = dewarpoutputwidth * 3 / 4
                        Case 2 ' 16:9
                            nativedecodesize.Height = dewarpoutputwidth * 9 / 16
                        Case 3 ' 16:10
                            nativedecodesize.Height = dewarpoutputwidth * 10 / 16
                    End Select
                End If

                ' With tilt orientation 1 and composition 2, the height is halved with integer
                ' division; for example, 1280 becomes 640.
                If dewarptiltorientation = 1 AndAlso composition = 2 Then nativedecodesize.Height = nativedecodesize.Height \ 2
                nativedecodesize.Width = dewarpoutputwidth

                ' Compositions 2 and 4 double both sides; for example, 1280×720 becomes 2560×1440.
                If composition = 2 OrElse composition = 4 Then
                    nativedecodesize.Width = nativedecodesize.Width * 2
                    nativedecodesize.Height = nativedecodesize.Height * 2
                End If

            End If
            ' Only a successful open updates nativeoutputsize; after a failure it stays Size.Empty
            ' from resetsurface.
            nativeoutputsize = nativedecodesize
            coreviewer.SetVideoDestination(0, 0, Me.Width, Me.Height)

        End If

    End Sub

    ''' <summary>
    ''' Chooses the decoder path and may replace the caller's bitrate. Two threads need both sides
    ''' strictly above 3840×2160, so 3840×2160 itself does not qualify. Unless dewarping,
    ''' videorenderer becomes 1 with forcergb and 2 otherwise.
    ''' </summary>
    Private Sub configureH264(videowidth As Integer, videoheight As Integer, ByRef bitrate As Integer)

        Dim decodemode As Integer = 0
        Dim decodingoptions As Integer = 0
        Dim decodingthreads As Integer = 1
        Dim decodingindex As Integer = 0
        Dim usegpu As Boolean

        ' Check if threading is possible (UHD)
        ' must be before videorenderer setup
        If optionthreading AndAlso videowidth > 3840 AndAlso videoheight > 2160 Then
            decodingthreads = 2
            usegpu = True
        End If

        ' Set safety check preliminary values
        If videorenderer <> 3 Then videorenderer = If(optionforcergb, 1, 2)

        ' Check if GPU and safety check
        If (optionusegpu = 1 AndAlso optionhighfps = 1) OrElse optionusegpu = 2 Then

            ' Check if do have actual GPU cards
            If videowidth >= galvefen.atslocal.gpusize.Width OrElse videoheight >= galvefen.atslocal.gpusize.Height Then

                ' Check for available decoding slot or just rely on Intel if available
                Dim gpuinfo As GPUUnit = galvefen.gpumanager.GetUnitDynamic(SAMPLEVIDEOTYPE.H264, False)

                ' The unit codes "I", "C" and "A" map to decode modes 1, 2 and 3; any other code
                ' leaves mode 0 but still counts as GPU use.
                If gpuinfo.unitcode = "I" Then
                    decodemode = 1
                    decodingoptions = 0
                    decodingindex = gpuinfo.unitindex
                ElseIf gpuinfo.unitcode = "C" Then
                    decodemode = 2
                    decodingoptions = gpuinfo.unitoptions
                    decodingindex = gpuinfo.unitindex
                    ' Without high fps, bit 2 is ORed into the options of a "C" unit.
                    If optionhighfps = 0 Then decodingoptions = decodingoptions Or 2
                ElseIf gpuinfo.unitcode = "A" Then
                    decodemode = 3
                    decodingoptions = 0
                    decodingindex = gpuinfo.unitindex
                End If

                ' The bitrate is replaced only when usegpu is set; otherwise the caller's value,
                ' 10000000 from opencore, is kept.
                usegpu = True

            End If

        End If

        ' Set proper bitrate if gpu
        If usegpu Then bitrate = galvefen.gpumanager.GetBitrateForDecoder(decodemode, decodingoptions, decodingthreads, decodingindex)

    End Sub

    ''' <summary>
    ''' Same selection as configureH264, but the GPU unit is requested for H265.
    ''' </summary>
    Private Sub configureH265(videowidth As Integer, videoheight As Integer, ByRef bitrate As Integer)

        Dim decodemode As Integer = 0
        Dim decodingoptions As Integer = 0
        Dim decodingthreads As Integer = 1
        Dim decodingindex As Integer = 0
        Dim usegpu As Boolean

        ' Check if threading is possible (UHD)
        ' must be before videorenderer setup
        If optionthreading AndAlso videowidth > 3840 AndAlso videoheight > 2160 Then
            decodingthreads = 2
            usegpu = True
        End If

        ' Set safety check preliminary values
        If videorenderer <> 3 Then videorenderer = If(optionforcergb, 1, 2)

        ' Check if GPU and safety check
        If (optionusegpu = 1 AndAlso optionhighfps = 1) OrElse optionusegpu = 2 Then

            ' Check if do have actual GPU cards
            If videowidth >= galvefen.atslocal.gpusize.Width OrElse videoheight >= galvefen.atslocal.gpusize.Height Then

                ' Check for available decoding slot or just rely on Intel if available
                Dim gpuinfo As GPUUnit = galvefen.gpumanager.GetUnitDynamic(SAMPLEVIDEOTYPE.H265, False)

                If gpuinfo.unitcode = "I" Then
                    decodemode = 1
                    decodingoptions = 0
                    decodingindex = gpuinfo.unitindex
                ElseIf gpuinfo.unitcode = "C" Then
                    decodemode = 2
                    decodingoptions = gpuinfo.unitoptions
                    decodingindex = gpuinfo.unitindex
                    If optionhighfps = 0 Then decodingoptions = decodingoptions Or 2
                ElseIf gpuinfo.unitcode = "A" Then
                    decodemode = 3
                    decodingoptions = 0
                    decodingindex = gpuinfo.unitindex
                End If

                usegpu = True

            End If

        End If

        ' Set proper bitrate if gpu
        If usegpu Then bitrate = galvefen.gpumanager.GetBitrateForDecoder(decodemode, decodingoptions, decodingthreads, decodingindex)

    End Sub

    ''' <summary>
    ''' Same as configureH264 for AV1, except forcergb is ignored: unless dewarping, videorenderer
    ''' always becomes 2.
    ''' </summary>
    Private Sub configureAV1(videowidth As Integer, videoheight As Integer, ByRef bitrate As Integer)

        Dim decodemode As Integer = 0
        Dim decodingoptions As Integer = 0
        Dim decodingthreads As Integer = 1
        Dim decodingindex As Integer = 0
        Dim usegpu As Boolean

        ' Check if threading is possible (UHD)
        ' must be before videorenderer setup
        If optionthreading AndAlso videowidth > 3840 AndAlso videoheight > 2160 Then
            decodingthreads = 2
            usegpu = True
        End If

        ' Set safety check preliminary values
        If videorenderer <> 3 Then videorenderer = 2

        ' Check if GPU and safety check
        If (optionusegpu = 1 AndAlso optionhighfps = 1) OrElse optionusegpu = 2 Then

            ' Check if do have actual GPU cards
            If videowidth >= galvefen.atslocal.gpusize.Width OrElse videoheight >= galvefen.atslocal.gpusize.Height Then

                ' Check for available decoding slot or just rely on Intel if available
                Dim gpuinfo As GPUUnit = galvefen.gpumanager.GetUnitDynamic(SAMPLEVIDEOTYPE.AV1, False)

                If gpuinfo.unitcode = "I" Then
                    decodemode = 1
                    decodingoptions = 0
                    decodingindex = gpuinfo.unitindex
                ElseIf gpuinfo.unitcode = "C" Then
                    decodemode = 2
                    decodingoptions = gpuinfo.unitoptions
                    decodingindex = gpuinfo.unitindex
                    If optionhighfps = 0 Then decodingoptions = decodingoptions Or 2
                ElseIf gpuinfo.unitcode = "A" Then
                    decodemode = 3
                    decodingoptions = 0
                    decodingindex = gpuinfo.unitindex
                End If

                usegpu = True

            End If

        End If

        ' Set proper bitrate if gpu
        If usegpu Then bitrate = galvefen.gpumanager.GetBitrateForDecoder(decodemode, decodingoptions, decodingthreads, decodingindex)

    End Sub

    ''' <summary>
    ''' When test is False, as from opencore, the GPU option and size gates are skipped and a unit
    ''' is always requested. TryConfigureMJPG passes True, so both gates apply.
    ''' </summary>
    Private Sub configureMJPG(videowidth As Integer, videoheight As Integer, ByRef bitrate As Integer, test As Boolean)

        Dim decodemode As Integer = 2
        Dim decodingoptions As Integer = 0
        Dim decodingthreads As Integer = 1
        Dim decodingindex As Integer
        Dim usegpu As Boolean

        If (optionusegpu = 1 AndAlso optionhighfps = 1) OrElse optionusegpu = 2 OrElse Not test Then

            ' Check if do have actual GPU cards
            If videowidth >= galvefen.atslocal.gpusize.Width OrElse videoheight >= galvefen.atslocal.gpusize.Height OrElse Not test Then

                ' Check for available decoding slot
                Dim gpuinfo As GPUUnit = galvefen.gpumanager.GetUnitDynamic(SAMPLEVIDEOTYPE.MJPG, test)

                ' Only "C" or "A" units switch to the GPU path and raise videorenderer to at least
                ' 2; any other code leaves the bitrate unchanged.
                If gpuinfo.unitcode = "C" Then
                    decodingoptions = gpuinfo.unitoptions
                    decodingoptions = decodingoptions Or 2
                    decodingindex = gpuinfo.unitindex
                    If videorenderer < 2 Then videorenderer = 2
                    usegpu = True
                ElseIf gpuinfo.unitcode = "A" Then
                    decodemode = 3
                    decodingoptions = 0
                    decodingindex = gpuinfo.unitindex
                    If videorenderer < 2 Then videorenderer = 2
                    usegpu = True
                End If

            End If

        End If

        ' Set proper bitrate if gpu
        If usegpu Then bitrate = galvefen.gpumanager.GetBitrateForDecoder(decodemode, decodingoptions, decodingthreads, decodingindex)

    End Sub

    ''' <summary>
    ''' Uses the control's centre in screen coordinates to find its monitor. Only a move onto a
    ''' different screen from the Open-time list raises monitorconfigflag, and the flag is acted on
    ''' at the next keyframe.
    ''' </summary>
    Private Sub hostmovedhandler(sender As Object, e As EventArgs)

        monitorcenter = PointToScreen(New Point(Me.Width \ 2, Me.Height \ 2))
        Dim i As Integer
        For i = 0 To monitorscreens.Length - 1
            If monitorscreens(i).Bounds.Contains(monitorcenter) AndAlso i <> monitorindex Then
                monitorindex = i
                monitorconfigflag = True
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Clears both flags before reopening, so a rebuild is not repeated for the same change. The
    ''' media type is made deep before it is stored because it is kept across samples.
    ''' </summary>
    Private Sub resetsurface(mediatype As BaseMediaType)

        mainconfigflag = False
        monitorconfigflag = False
        coreviewer.Close()
        nativedecodesize = Size.Empty
        nativeoutputsize = Size.Empty
        mediatype.MakeDeep()
        currentmediatype = mediatype
        opencore(dewarpcomposition)

    End Sub

    Private Sub savegovlist()

        ' govlist always has at least the current sample here, since it is added before rendering.
        Dim deviceid As Short = govlist(0).deviceid
        Dim diagpath As String = galvefen.diagpath & "video-error" & "-" & atscomm.Converter.ToString(deviceid) & "-" & DateTime.Now.ToString("yyMMdd-HHmmssfff") & "\"
        Try
            IO.Directory.CreateDirectory(diagpath)
        Catch
        End Try

        Dim i As Integer
        For i = 0 To govlist.Count - 1
            Dim filename As String = "frame-" & (i + 1).ToString("00") & ".dat"
            Try
                IO.File.WriteAllBytes(diagpath & filename, govlist(i).samplebuffer)
            Catch
            End Try
        Next

        ' Thrown after every dump, even if writing the files failed, so a render exception always
        ' ends the call.
        Throw New InvalidOperationException("Irrecoverable video bitstream error (dumped in the diag folder).")

    End Sub

End Class
