Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports atsview2
<System.Security.SuppressUnmanagedCodeSecurity()> _
Public Class icDIBSurface
    Inherits Control

    Private openflag As Boolean
    ''' <summary>
    ''' Native viewer that decodes and paints the video; most methods here just forward to it.
    ''' </summary>
    Private coreviewer As Cviewer

    Public Event SnapshotProvided(ByVal snapshotbitmap As Byte(), ByVal snapshotbitmapsize As Integer, ByVal snapshottimestamp As Long)
    Public Event DecodedCallback(ByVal bitmapdata As Byte(), ByVal bitmapdatasize As Integer, _
                                 ByVal width As Integer, ByVal height As Integer, _
                                 ByVal orientation As Integer, ByVal channels As Integer, _
                                 ByVal keyframe As Integer)

    Private Delegate Sub SnapshotMethodInvoker(ByVal snapshotbitmap As Byte(), ByVal snapshotbitmaplength As Integer, ByVal timestamp As Long)

    Public Sub New()
        coreviewer = New CviewerClass()

        SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                 ControlStyles.UserPaint, True)
    End Sub

    Public visiblecore As Boolean

    Public Sub SetVideoRenderer(ByVal renderer As Integer)
        Return

    End Sub
    Public Sub RenderMJPEGSample(ByVal sampledata As Byte(), ByVal samplesize As Integer, ByRef width As Integer, ByRef height As Integer)
        ' The sample starts with a 28-byte header that holds the timestamps, and only the bytes
        ' after it are passed on as the JPEG payload, so samplesize must be at least 28.
        Dim vpts As Long = Me.getsnapshottimestamp(sampledata, samplesize)

        Try
            coreviewer.RenderMJPEGSample(sampledata, samplesize - 28, 28, vpts, width, height)
        Catch ex As Exception
            coreviewer.Restore()
        End Try
        GC.KeepAlive(sampledata)
    End Sub

    Public Sub Snapshot()
        coreviewer.Snapshot()
    End Sub

    ''' <summary>
    ''' Repainting right after the source rectangle changes makes the new crop visible without
    ''' waiting for a paint message.
    ''' </summary>
    Public Sub SetVideoSource(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
        coreviewer.SetVideoSource(x, y, width, height)
        coreviewer.RepaintVideo()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim result As Integer = coreviewer.RepaintVideo()
        ' A negative result means the viewer drew nothing, so the invalidated area is filled with
        ' BackColor instead.
        If result < 0 Then
            Dim defaultbrush As New SolidBrush(Me.BackColor)
            e.Graphics.FillRectangle(defaultbrush, e.ClipRectangle)
            defaultbrush.Dispose()
        End If
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        ' no erasebackground...
    End Sub

    Private Sub icDIBSurface_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Keeps the viewer's destination rectangle matched to the control's full client area.
        coreviewer.SetVideoDestination(0, 0, Width, Height)
    End Sub

    Private Const BITMAPFILEHEADERSIZE As Integer = &HE

    Private Const BITMAPINFOHEADERSIZE As Integer = &H28
    Private Const BI_RGB As Integer = &H0

    ''' <summary>
    ''' Receives native addresses of a 40-byte info header and of the pixel data; it returns early
    ''' if the data pointer, the size or the timestamp is zero.
    ''' </summary>
    Private Sub snapshothandler(ByVal snapshotheader As System.Int64, ByVal snapshotdata As System.Int64, ByVal snapshotdatasize As Integer, ByVal timestamp As System.Int64)
        ' event handler for the viewer's snapshot method.
        If snapshotdata = 0 Or snapshotdatasize = 0 Or timestamp = 0 Then Exit Sub

        'Create bitmap file that can be written out directly, or can be loaded into a bitmap
        ' with no more processing
        Const RGB32SIZE As Integer = BITMAPFILEHEADERSIZE + BITMAPINFOHEADERSIZE

        Dim hptr As IntPtr, hsize As Integer
        Dim dptr As IntPtr
        Dim vsize As Integer
        Dim buf() As Byte

        ' The file layout is a 14-byte file header, a 40-byte info header, then the pixels; for
        ' 307200 bytes of pixels, vsize is 307254 and the pixel offset is 54.
        vsize = RGB32SIZE + snapshotdatasize
        hsize = RGB32SIZE ' the pixel data starts right after both headers

        ReDim buf(0 To vsize - 1)

        buf(0) = Asc("B")
        buf(1) = Asc("M")

        ' The reserved fields of the file header stay zero.
        buf(6) = 0
        buf(7) = 0
        buf(8) = 0
        buf(9) = 0

        ' The total file size is written at offset 2 and the pixel-data offset at offset 10.
        Buffer.BlockCopy(BitConverter.GetBytes(vsize), 0, buf, 2, 4)
        Buffer.BlockCopy(BitConverter.GetBytes(hsize), 0, buf, 10, 4)

        hptr = New IntPtr(snapshotheader)
        dptr = New IntPtr(snapshotdata)

        Marshal.Copy(hptr, buf, BITMAPFILEHEADERSIZE, BITMAPINFOHEADERSIZE)
        Marshal.Copy(dptr, buf, RGB32SIZE, snapshotdatasize)

        ' The finished buffer goes to the UI thread through BeginInvoke, so SnapshotProvided
        ' handlers run on the control's thread; this needs the control's handle to exist.
        BeginInvoke(New SnapshotMethodInvoker(AddressOf firesnapshotprovided), buf, vsize, timestamp)
    End Sub

    Private Sub firesnapshotprovided(ByVal snapshotbitmap As Byte(), ByVal snapshotbitmapsize As Integer, ByVal timestamp As Long)
        RaiseEvent SnapshotProvided(snapshotbitmap, snapshotbitmapsize, timestamp)
    End Sub

    Private Sub decoded2handler(ByVal bitmapdata As System.Int64, ByVal bitmapdatasize As Integer, ByVal width As Integer, ByVal height As Integer, ByVal channels As Integer, ByVal keyframe As Integer)
        Dim bmpdata(0 To bitmapdatasize - 1) As Byte
        Dim dptr As New IntPtr(bitmapdata)

        Marshal.Copy(dptr, bmpdata, 0, bitmapdatasize)
        ' The native bitmap is copied into a new array first; orientation is always reported as 1,
        ' and the event is raised on the calling thread with no marshaling.
        RaiseEvent DecodedCallback(bmpdata, bitmapdatasize, width, height, 1, channels, keyframe)
    End Sub

    Private Function getsnapshottimestamp(ByVal sampledata As Byte(), ByVal samplesize As Integer) As Long
        ' The header holds two 64-bit timestamps, at offsets 6 and 18. A negative value at 18
        ' marks a delayed key and its magnitude is returned, so -5000 gives 5000; otherwise the
        ' value at 6 is returned.
        Dim renderedtimestamp As Long = BitConverter.ToInt64(sampledata, 6)
        Dim vpts As Long = BitConverter.ToInt64(sampledata, 18)

        ' this code actually belongs in the control itself...
        If vpts < 0 Then
            ' this is a delayed key...
            Return -vpts
        End If

        Return renderedtimestamp
    End Function

End Class
