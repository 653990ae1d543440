' Feeds a native MPEG-2 or AVC viewer object with framed video samples and lets it draw straight
' onto this control's window. RenderMPEGVideoSample reads a 28-byte sample header. Some samples
' also carry a media type and a configuration header, which checkmediatype compares with the
' stored copies. The viewer is closed and reopened through opencore when these change, after every
' 3600th such sample, or after a renderer or screen change. Nothing is rendered until such a
' configuration sample arrives. Snapshot and decoded-frame handlers copy native buffers into
' managed arrays and raise the control's events, snapshots by way of BeginInvoke.
Option Strict On
Option Explicit On 
Imports atscommon
Imports atsmpegviewer
Imports System.Runtime.InteropServices
Imports System.Runtime.ExceptionServices
''' <summary>
''' Strong 2 interface class that hosts a Directshow Surface
''' for MPEG and AVC video rendering.
''' Version 2.0
''' </summary>
''' <remarks></remarks>
<System.Security.SuppressUnmanagedCodeSecurity()> _
Partial Public Class icDSHOWSurface
    Inherits System.Windows.Forms.Control

    'standard section

    Public visiblecore As Boolean

    'control events
    Public Event SnapshotProvided(ByVal snapshotbitmap() As Byte, ByVal snapshotbitmapsize As Integer, ByVal snapshottimestamp As Long)
    Public Event DecodedCallback(ByVal bitmapdata() As Byte, ByVal bitmapdatasize As Integer, ByVal width As Integer, ByVal height As Integer, ByVal orientation As Integer, ByVal channels As Integer, ByVal keyframe As Integer)

    'custom events

    ''' <summary>
    ''' Initialize component
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()

        ' The control does all its drawing in OnPaint and skips background erasing, so the default
        ' background is not drawn over the video before each paint.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
    End Sub

    'custom section

    Private Const WM_DISPLAYCHANGE As Integer = &H7E

    ''' <summary>
    ''' Sizes of the bitmap file header and info header; a bitmap file built here places its pixels
    ''' after both, at offset 54.
    ''' </summary>
    Private Const BITMAPFILEHEADERSIZE As Integer = 14
    Private Const BITMAPINFOHEADERSIZE As Integer = 40

    ''' <summary>
    ''' Number of configuration-carrying samples after which the viewer is closed and reopened even
    ''' when the configuration has not changed.
    ''' </summary>
    Private Const RESETINTERVAL As Integer = 3600

    ''' <summary>
    ''' Matches firesnapshotprovided so the finished bitmap can be marshalled to the UI thread with
    ''' BeginInvoke.
    ''' </summary>
    Private Delegate Sub SnapshotMethodInvoker(ByVal snapshotbitmap() As Byte, ByVal snapshotbitmaplength As Integer, ByVal timestamp As Long)


    'core section
    Private videorenderer As Integer

    Private coreviewer As Cmpegviewer = New CmpegviewerClass
    Private windowhandle As IntPtr
    ''' <summary>
    ''' 0 while waiting for a valid configuration sample, 1 while samples are being rendered; a
    ''' render failure, an unknown subtype or a malformed configuration puts it back to 0.
    ''' </summary>
    Private mpegstatus As Integer
    ''' <summary>
    ''' Counts configuration samples since the last reopen.
    ''' </summary>
    Private resetcounter As Integer
    ''' <summary>
    ''' Type, series, lengths and bytes of the media type and configuration header the viewer was
    ''' last opened with; checkmediatype compares incoming samples against them.
    ''' </summary>
    Private actualmediatypeid As Integer
    Private actualmediatypeseries As Integer
    Private actualmediatypelength As Integer
    Private actualmediatype() As Byte
    Private actualconfigheaderlength As Integer
    Private actualconfigheader() As Byte
    ''' <summary>
    ''' Video size reported by the viewer on its last successful open and handed back to callers of
    ''' RenderMPEGVideoSample; 0 after a reset until an open succeeds.
    ''' </summary>
    Private nativewidth As Integer
    Private nativeheight As Integer
    Private openflag As Boolean
    ''' <summary>
    ''' Set when the viewer throws while rendering; while it is set every sample is dropped at once.
    ''' </summary>
    Private emergencyflag As Boolean
    ''' <summary>
    ''' Requests a close and reopen on the next configuration sample; set by a renderer change or
    ''' when the control's center moves to another screen.
    ''' </summary>
    Private reopenflag As Boolean

    Private pform As Form
    ''' <summary>
    ''' Screen point of the control's center, which opencore passes to the viewer, and the index in
    ''' Screen.AllScreens of the screen holding it.
    ''' </summary>
    Private center As Point
    Private screenindex As Integer

    ''' <summary>
    ''' Set a specific renderer to draw the directshow surface. This method should be called before opening of the control 
    ''' </summary>
    ''' <param name="renderer"></param>
    ''' <remarks></remarks>
    Public Sub SetVideoRenderer(ByVal renderer As Integer)
        ' Only an actual change forces a reopen, and the new renderer takes effect when the next
        ' configuration sample arrives, not immediately.
        If renderer <> videorenderer Then
            videorenderer = renderer
            reopenflag = True
        End If
    End Sub

    ''' <summary>
    ''' Layout read here: byte 2 subtype, bytes 6-13 timestamp, 18-25 a signed offset, 26-27 frame
    ''' size, payload from byte 28. A configuration sample inserts at 28 a 2-byte series and a
    ''' 2-byte media type length, the media type from 32, then a 2-byte config header length and the
    ''' config header.
    ''' </summary>
    Public Sub RenderMPEGVideoSample(ByVal sampledata() As Byte, ByVal samplesize As Integer, ByRef width As Integer, ByRef height As Integer)

        'check emergencyflag
        If emergencyflag Then Exit Sub

        'check the sample header and size against the supplied buffer
        If sampledata Is Nothing OrElse samplesize < 28 OrElse samplesize > sampledata.Length Then Exit Sub

        Dim internalreturncode As Integer
        Dim containsmediatype As Boolean
        Dim mediatypelength, configheaderlength As Integer
        Dim mediatypeseries As Integer
        Dim mediatypeid As Integer
        Dim configheaderstart As Integer
        Dim framesize As Short

        'get videomediatype from samplebytearray
        Dim mpgvideosubtypevalue As VideoSubTypeEnum = CType(sampledata(2), VideoSubTypeEnum)

        configheaderstart = 28
        ' The 28-byte minimum checked above keeps this read and the timestamp reads inside the
        ' buffer.
        framesize = BitConverter.ToInt16(sampledata, 26)

        'check videomediatype for configuration header
        containsmediatype = (mpgvideosubtypevalue = VideoSubTypeEnum.MPEG2LL_MAIN) Or (mpgvideosubtypevalue = VideoSubTypeEnum.MPEG2MP_MAIN)

        ' Subtypes are grouped by enum range: the first range maps to MPEG2LL and the second to
        ' AVC. Anything else stops streaming, so a configuration sample is needed again.
        If (mpgvideosubtypevalue >= VideoSubTypeEnum.MPEG2LL_MAIN) And (mpgvideosubtypevalue <= VideoSubTypeEnum.MPEG2LL_MAINP1920) Then
            mediatypeid = CInt(VideoTypeEnum.MPEG2LL)
        ElseIf (mpgvideosubtypevalue >= VideoSubTypeEnum.MPEG2MP_MAIN) And (mpgvideosubtypevalue <= VideoSubTypeEnum.MPEG2MP_MAINP1920ESO) Then
            mediatypeid = CInt(VideoTypeEnum.AVC)
        Else
            mpegstatus = 0
            Exit Sub
        End If

        'check for status
        If mpegstatus = 0 Then
            'not streaming
            If containsmediatype = False Then
                'wait for the configuration data
                Exit Sub
            End If
        Else
            'streaming
            If containsmediatype = False Then
                'check for inconsistent data
                If (mpgvideosubtypevalue > VideoSubTypeEnum.MPEG2LL_MAIN) And (mpgvideosubtypevalue <= VideoSubTypeEnum.MPEG2LL_MAINP1920) Then
                    ' A plain frame whose subtype belongs to the other family than the open media
                    ' type is dropped instead of being fed to the wrong decoder.
                    If actualmediatypeid <> CInt(VideoTypeEnum.MPEG2LL) Then
                        Exit Sub
                    End If
                End If
                If (mpgvideosubtypevalue > VideoSubTypeEnum.MPEG2MP_MAIN) And (mpgvideosubtypevalue <= VideoSubTypeEnum.MPEG2MP_MAINP1920ESO) Then
                    If actualmediatypeid <> CInt(VideoTypeEnum.AVC) Then
                        Exit Sub
                    End If
                End If
            End If
        End If

        'parse the configuration data
        If containsmediatype = True Then
            'get the mediatype & configuration header
            internalreturncode = checkmediatype(sampledata, samplesize, mediatypeid, mediatypeseries, mediatypelength, configheaderlength)
            ' -1 means the series or lengths are not usable; streaming stops until a valid
            ' configuration sample arrives.
            If internalreturncode < 0 Then
                mpegstatus = 0
                Exit Sub
            End If

            ' Skips the series and length fields plus the media type, then the config length field
            ' and the config header. Example: a 10-byte media type and a 20-byte config header
            ' give 28 + 14 = 42, then 42 + 22 = 64.
            configheaderstart += 4 + mediatypelength
            configheaderstart += 2 + configheaderlength

            mpegstatus = 1
            ' Counts only configuration samples, so the forced reopen happens after 3600 of them,
            ' not after 3600 frames.
            resetcounter += 1

            'there is a new mediatype or configdata, so close the device
            If (internalreturncode > 0) Or (resetcounter = RESETINTERVAL) Or (reopenflag = True) Then
                ' Reached when the configuration differs (result 1), the counter hits
                ' RESETINTERVAL or a reopen was requested. The stored copies are refreshed below
                ' so later samples compare equal.
                reopenflag = False
                resetcounter = 0

                coreviewer.Close()
                resetvariables()

                actualmediatypeid = mediatypeid
                actualmediatypeseries = mediatypeseries
                actualmediatypelength = mediatypelength
                actualconfigheaderlength = configheaderlength

                'dump status
                mpegstatus = 1

                'copy mediatype
                ReDim actualmediatype(mediatypelength - 1)
                ' The media type starts after the 4 bytes of series and length at offset 28, and
                ' the config header after the media type and its own 2-byte length; checkmediatype
                ' has already bounded both lengths to the sample.
                Buffer.BlockCopy(sampledata, 32, actualmediatype, 0, mediatypelength)

                'copy configheaderdata
                ReDim actualconfigheader(configheaderlength - 1)
                Buffer.BlockCopy(sampledata, 32 + mediatypelength + 2, actualconfigheader, 0, configheaderlength)

                ' opencore reads the copies just stored, so they must be updated before this call.
                opencore()

                ' After a reopen the payload start moves back onto the config header, so the
                ' freshly opened viewer also receives it; in the example above the start goes from
                ' 64 to 44.
                configheaderstart -= configheaderlength
            End If
        End If

        ' Uses the header timestamp, or the magnitude of a negative offset; see
        ' getsnapshottimestamp.
        Dim samptime As Long = getsnapshottimestamp(sampledata, samplesize)
        'render sample data to screen
        Try
            ' Passes the payload length and its offset inside the original sample rather than a
            ' copied slice.
            internalreturncode = coreviewer.RenderMPEGVideoSample(framesize, sampledata, samplesize - configheaderstart, configheaderstart, samptime, 0, 1)

        Catch ex As Exception
            'restore the directx and/or directshow components
            saferestore()

            'reset the decoder
            emergencyflag = True
            ' The reset runs later on the UI thread through BeginInvoke; meanwhile emergencyflag
            ' keeps further samples out.
            Me.BeginInvoke(New MethodInvoker(AddressOf resetdecoder))

            'report error
            internalreturncode = -1

        End Try

        ' Keeps the managed sample array reachable until the native render call has returned.
        GC.KeepAlive(sampledata)

        If internalreturncode < 0 Then
            mpegstatus = 0
        End If

        ' Only reached past the early exits, which leave the caller's values untouched; a sample
        ' rejected by the viewer still reports the size from the last open.
        width = nativewidth
        height = nativeheight

    End Sub

    Public Sub Snapshot()

        'make a snapshot
        coreviewer.Snapshot()

    End Sub

    ''' <summary>
    ''' Sets the source rectangle on the viewer and repaints at once so the change shows without
    ''' waiting for the next frame.
    ''' </summary>
    Public Sub SetVideoSource(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)

        coreviewer.SetVideoSource(x, y, width, height)
        coreviewer.RepaintVideo()

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        'repaint the directshow-surface
        Dim internalreturncode As Integer = coreviewer.RepaintVideo()

        ' When the viewer reports failure, the invalidated area is filled with BackColor so stale
        ' pixels do not remain.
        If internalreturncode < 0 Then
            Dim drawbrush As New SolidBrush(BackColor)
            e.Graphics.FillRectangle(drawbrush, e.ClipRectangle)
            drawbrush.Dispose()
        End If

    End Sub


    ''' <summary>
    ''' Left empty so the default erase does not paint over the video between frames.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        'lets the mpegviewer draw the background
    End Sub

    ''' <summary>
    ''' Returns -1 when the configuration fields are malformed, 1 when they differ from the stored
    ''' ones and 0 when type, series, lengths and bytes all match. The series and both lengths come
    ''' back through the ByRef parameters.
    ''' </summary>
    Private Overloads Function checkmediatype(ByVal sampledata() As Byte, ByVal samplesize As Integer, ByVal mediatypeid As Integer, ByRef mediatypeseriesvalue As Integer, ByRef mediatypelength As Integer, ByRef configheaderlength As Integer) As Integer

        'check room for the mediatype series and length
        If samplesize < 32 Then
            Return -1
        End If

        'get mediatype series
        mediatypeseriesvalue = BitConverter.ToInt16(sampledata, 28)
        ' Only the two series that opencore knows how to turn into a media type are accepted.
        If (mediatypeseriesvalue <> CInt(MediaTypeSeries.VideoMediaType1)) And (mediatypeseriesvalue <> CInt(MediaTypeSeries.VideoMediaType100)) Then
            Return -1
        End If

        'get mediatype length
        mediatypelength = BitConverter.ToInt16(sampledata, 30)
        ' The media type must leave room for the 28-byte header, the series, its own length field
        ' and the config length field. With a 100-byte sample it may be at most 66 bytes, which
        ' also keeps the read at 32 + length inside the buffer.
        If (mediatypelength <= 0) Or (mediatypelength > (samplesize - 28 - 2 - 2 - 2)) Then
            Return -1
        End If

        'get configheader length
        configheaderlength = BitConverter.ToInt16(sampledata, 32 + mediatypelength)
        ' The config header must fit in what remains after the media type; with 100 bytes and a
        ' 16-byte media type it may be at most 50.
        If (configheaderlength <= 0) Or (configheaderlength > (samplesize - 28 - 2 - 2 - mediatypelength - 2)) Then
            Return -1
        End If

        'do a quick media type compare
        If (mediatypeid <> actualmediatypeid) Or (mediatypeseriesvalue <> actualmediatypeseries) Then
            ' The field comparisons come first; the byte comparisons only run once all lengths
            ' match, which keeps them inside the stored arrays.
            Return 1
        End If
        If (mediatypelength <> actualmediatypelength) Or (configheaderlength <> actualconfigheaderlength) Then
            Return 1
        End If

        Dim sourcecompare As Boolean

        'compare mediatype data
        sourcecompare = cCommon.CompareBuffers(actualmediatype, 0, sampledata, 32, mediatypelength)
        If sourcecompare = False Then Return 1

        'compare configheader data
        sourcecompare = cCommon.CompareBuffers(actualconfigheader, 0, sampledata, 32 + mediatypelength + 2, configheaderlength)
        Return mIfI(sourcecompare, 0, 1)

    End Function

    ''' <summary>
    ''' Turns the stored media type into the long form passed to the viewer: series 1 holds it
    ''' compressed, and series 100 holds a short description from which a long one is built. The
    ''' viewer is opened on windowhandle at the current screen center; if the open fails, the native
    ''' size stays 0 from resetvariables.
    ''' </summary>
    Private Sub opencore()

        Dim internalreturncode As Integer
        Dim mptr2mediatype() As Byte
        Dim mptr2mediatypelength As Integer
        Dim videowidth As Integer
        Dim videoheight As Integer
        Dim outputwidth As Integer
        Dim mptr2videomediatype As VideoTypeEnum
        Dim mptr2seqheader As Integer

        Select Case actualmediatypeseries
            Case CInt(MediaTypeSeries.VideoMediaType1)
                'uncompress the mediatype
                mptr2mediatype = cStreamCompress.Decompress(actualmediatype, 0, mptr2mediatypelength)
            Case CInt(MediaTypeSeries.VideoMediaType100)
                'create the videomediatype
                cCommon.ParseShortMediaTypeData(actualmediatype, mptr2videomediatype, mptr2seqheader, outputwidth)
                mptr2mediatype = Nothing
                mptr2mediatypelength = cCommon.CreateLongMediaTypeData(mptr2mediatype, mptr2videomediatype, mptr2seqheader, outputwidth)
            Case Else
                'no mediatype data so not connected
                mptr2mediatype = Nothing
        End Select

        'open mpegviewer
        internalreturncode = coreviewer.Open2(videorenderer, actualmediatypeid, windowhandle.ToInt64, mptr2mediatype, mptr2mediatypelength, center.X, center.Y, videowidth, videoheight)
        ' Keeps the built media type buffer alive until Open2 has returned.
        GC.KeepAlive(mptr2mediatype)

        If internalreturncode < 0 Then Exit Sub

        'success
        nativewidth = videowidth
        nativeheight = videoheight

        'set imagedestination of viduesurface in form
        coreviewer.SetVideoDestination(0, 0, Width, Height)


    End Sub

    ''' <summary>
    ''' Clears streaming state before a reopen; the caller stores the new configuration right after.
    ''' </summary>
    Private Sub resetvariables()
        mpegstatus = 0
        actualmediatypeid = 0
        actualmediatypelength = 0
        actualconfigheaderlength = 0
        nativewidth = 0
        nativeheight = 0
    End Sub

    ''' <summary>
    ''' Keeps the video stretched over the whole client area whenever the control is resized.
    ''' </summary>
    Private Sub icDSHOWSurface_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        'set imagedestination of viduesurface in form
        coreviewer.SetVideoDestination(0, 0, Width, Height)
    End Sub


    ''' <summary>
    ''' Receives a packed bitmap (info header followed by pixels) as a native address and size and
    ''' wraps it in a 14-byte file header with pixels at offset 54, which assumes a 40-byte info
    ''' header without a palette. Example: 640x480 at 24 bits is 921,600 pixel bytes plus 40, giving
    ''' a 921,654-byte file.
    ''' </summary>
    Private Sub snapshothandler(ByVal snapshotdata As Long, ByVal snapshotdatasize As Integer, ByVal timestamp As Long)

        ' A zero pointer, size or timestamp yields no bitmap and no event.
        If snapshotdata = 0 Or snapshotdatasize = 0 Or timestamp = 0 Then Exit Sub

        Dim bitmapheadersize, bitmapfilesize As Integer
        Dim snapshotbitmap() As Byte

        'fill header
        bitmapfilesize = BITMAPFILEHEADERSIZE + snapshotdatasize
        bitmapheadersize = 54

        ReDim snapshotbitmap(bitmapfilesize - 1)

        'copy fileheader
        snapshotbitmap(0) = CByte(Asc("B"))
        snapshotbitmap(1) = CByte(Asc("M"))
        ' Bytes 6 to 9 are the reserved fields of the file header and stay zero.
        snapshotbitmap(6) = 0
        snapshotbitmap(7) = 0
        snapshotbitmap(8) = 0
        snapshotbitmap(9) = 0
        Buffer.BlockCopy(BitConverter.GetBytes(bitmapfilesize), 0, snapshotbitmap, 2, 4)
        Buffer.BlockCopy(BitConverter.GetBytes(bitmapheadersize), 0, snapshotbitmap, 10, 4)

        'copy bitmapdata
        Dim mptr2bitmap As New IntPtr(snapshotdata)
        ' The finished bitmap is handed to the UI thread through BeginInvoke, so SnapshotProvided
        ' is raised there after this method returns.
        Marshal.Copy(mptr2bitmap, snapshotbitmap, BITMAPFILEHEADERSIZE, snapshotdatasize)

        'generate event
        Me.BeginInvoke(New SnapshotMethodInvoker(AddressOf firesnapshotprovided), New Object() {snapshotbitmap, bitmapfilesize, timestamp})

    End Sub

    ''' <summary>
    ''' Same as snapshothandler, except that the 40-byte info header and the pixels arrive at
    ''' separate addresses. The size therefore counts pixels only, and the file is 54 bytes larger
    ''' than it.
    ''' </summary>
    Private Sub snapshothandler2(ByVal snapshotheader As Long, ByVal snapshotdata As Long, ByVal snapshotdatasize As Integer, ByVal timestamp As Long)

        If snapshotdata = 0 Or snapshotdatasize = 0 Or timestamp = 0 Then Exit Sub

        Dim bitmapheadersize, bitmapfilesize As Integer
        Dim snapshotbitmap() As Byte

        'fill header
        bitmapfilesize = 54 + snapshotdatasize
        bitmapheadersize = 54

        ReDim snapshotbitmap(bitmapfilesize - 1)

        'copy fileheader
        snapshotbitmap(0) = CByte(Asc("B"))
        snapshotbitmap(1) = CByte(Asc("M"))
        snapshotbitmap(6) = 0
        snapshotbitmap(7) = 0
        snapshotbitmap(8) = 0
        snapshotbitmap(9) = 0
        Buffer.BlockCopy(BitConverter.GetBytes(bitmapfilesize), 0, snapshotbitmap, 2, 4)
        Buffer.BlockCopy(BitConverter.GetBytes(bitmapheadersize), 0, snapshotbitmap, 10, 4)

        'copy bitmapheader
        Dim mptr2header As New IntPtr(snapshotheader)
        Marshal.Copy(mptr2header, snapshotbitmap, BITMAPFILEHEADERSIZE, BITMAPINFOHEADERSIZE)

        'copy bitmapdata
        Dim mptr2bitmap As New IntPtr(snapshotdata)
        ' Pixels go straight after the 14-byte file header and the 40-byte info header.
        Marshal.Copy(mptr2bitmap, snapshotbitmap, 54, snapshotdatasize)

        'generate event
        Me.BeginInvoke(New SnapshotMethodInvoker(AddressOf firesnapshotprovided), New Object() {snapshotbitmap, bitmapfilesize, timestamp})

    End Sub

    ''' <summary>
    ''' Runs on the UI thread through BeginInvoke, so handlers of SnapshotProvided may touch
    ''' controls.
    ''' </summary>
    Private Sub firesnapshotprovided(ByVal snapshotbitmap() As Byte, ByVal snapshotbitmapsize As Integer, ByVal timestamp As Long)
        RaiseEvent SnapshotProvided(snapshotbitmap, snapshotbitmapsize, timestamp)
    End Sub

    ''' <summary>
    ''' Stores the control's center in screen coordinates and requests a reopen when a different
    ''' screen than the stored one contains it. screenindex starts at 0, so being on the first
    ''' screen never triggers a reopen by itself.
    ''' </summary>
    Private Sub formlocationchangedhandler(ByVal sender As Object, ByVal e As System.EventArgs)

        center = PointToScreen(New Point(CInt(Width / 2), CInt(Height / 2)))

        Dim screenlist() As Screen = Screen.AllScreens
        Dim screencount As Integer

        For screencount = 0 To UBound(screenlist)
            If screenlist(screencount).Bounds.Contains(center) Then
                If screencount <> screenindex Then
                    screenindex = screencount
                    reopenflag = True
                    Exit For
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies the native frame into a new managed array before raising DecodedCallback on the
    ''' calling thread, with orientation fixed to -1.
    ''' </summary>
    Private Sub decoded2handler(ByVal bitmapdata As Long, ByVal bitmapdatasize As Integer, ByVal width As Integer, ByVal height As Integer, ByVal channels As Integer, ByVal keyframe As Integer)

        'convert bitmapdata
        Dim bitmapbytedata(bitmapdatasize - 1) As Byte
        Dim mptr2bitmap As New IntPtr(bitmapdata)
        Marshal.Copy(mptr2bitmap, bitmapbytedata, 0, bitmapdatasize)

        'raise event
        RaiseEvent DecodedCallback(bitmapbytedata, bitmapdatasize, width, height, -1, channels, keyframe)

    End Sub

    ''' <summary>
    ''' Returns the timestamp at byte 6 unless the offset at byte 18 is negative, in which case its
    ''' magnitude is used: an offset of -40000 returns 40000 whatever the timestamp is.
    ''' </summary>
    Private Function getsnapshottimestamp(ByVal sampledata() As Byte, ByVal samplesize As Integer) As Long

        Dim timestamp As Long = BitConverter.ToInt64(sampledata, 6)
        Dim dtsoffset As Long = BitConverter.ToInt64(sampledata, 18)

        If dtsoffset >= 0 Then
            Return timestamp
        End If

        'source signs value, abs to get actual value
        Return -dtsoffset

    End Function

    ''' <summary>
    ''' Errors from the restore are swallowed so the render failure path can go on to set the flag
    ''' and schedule the reset.
    ''' </summary>
    Private Sub saferestore()
        Try

            coreviewer.Restore()

        Catch ex As Exception
        End Try
    End Sub
End Class
