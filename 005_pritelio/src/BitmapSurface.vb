' Shows the most recently supplied bitmap scaled into the control, with the margins around it
' filled in the background color. RenderBitmap draws at once through CreateGraphics and then keeps
' the bitmap so OnPaint can redraw it on demand. RenderBitmap, OnPaint and Dispose all wait on the
' same AutoResetEvent first, so only one of them touches the stored bitmap at a time.
Imports System.Drawing.Drawing2D
Imports System.Threading

Public Class BitmapSurface
    Inherits Control

    ''' <summary>
    ''' Starts signaled, so the first WaitOne passes; each holder must Set it again or every later
    ''' caller blocks.
    ''' </summary>
    Private refreshhandle As AutoResetEvent = New AutoResetEvent(True)

    Private currentbitmap As Bitmap

    Public Sub New()

        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)

        If disposing Then
            refreshhandle.WaitOne()
            currentbitmap?.Dispose()
            currentbitmap = Nothing
            refreshhandle.Set()

        End If

        MyBase.Dispose(disposing)

    End Sub

    ''' <summary>
    ''' Takes ownership of the bitmap: the previous one is disposed, and this one stays alive until
    ''' it is replaced or the control is disposed.
    ''' </summary>
    Public Sub RenderBitmap(bitmap As Bitmap)

        refreshhandle.WaitOne()
        Try
            Dim g = CreateGraphics()
            renderbitmapcore(g, bitmap)
            g.Dispose()

            currentbitmap?.Dispose()
            currentbitmap = bitmap
        Finally
            refreshhandle.Set()
        End Try

    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        refreshhandle.WaitOne()
        Try
            If currentbitmap Is Nothing Then
                Dim b As SolidBrush = New SolidBrush(BackColor)
                e.Graphics.FillRectangle(b, New Rectangle(0, 0, Width, Height))
                b.Dispose()

            Else
                renderbitmapcore(e.Graphics, currentbitmap)

            End If
        Finally
            refreshhandle.Set()
        End Try

    End Sub

    Private Sub renderbitmapcore(g As Graphics, bitmap As Bitmap)
        g.InterpolationMode = InterpolationMode.Bilinear
        g.SmoothingMode = SmoothingMode.HighSpeed

        Dim bstargetsize As Size
        bstargetsize = Size

        Dim scalesize As Size = bitmap.Size
        Dim targetposition As Point
        atsobservercommon.galvefen.FitVideoArea(bstargetsize, True, True, scalesize, targetposition, 5)
        ' Margin bands around the placed image; with a 400x300 control and position (20,10) they
        ' are top 0,0,400,10, right 380,10,20,280, left 0,10,20,280 and bottom 0,290,400,10.
        Dim r(3) As Rectangle
        r(0) = New Rectangle(0, 0, bstargetsize.Width, targetposition.Y)
        r(1) = New Rectangle(bstargetsize.Width - targetposition.X, targetposition.Y, targetposition.X, bstargetsize.Height - 2 * targetposition.Y)
        r(2) = New Rectangle(0, targetposition.Y, targetposition.X, bstargetsize.Height - 2 * targetposition.Y)
        r(3) = New Rectangle(0, bstargetsize.Height - targetposition.Y, bstargetsize.Width, targetposition.Y)

        Dim tempbrush As SolidBrush = New SolidBrush(BackColor)
        g.FillRectangles(tempbrush, r)
        tempbrush.Dispose()

        g.DrawImage(bitmap, targetposition.X, targetposition.Y, scalesize.Width, scalesize.Height)

    End Sub

End Class
