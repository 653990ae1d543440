Imports System.Threading
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Class icBitmapSurface
    Inherits Control

    ''' <summary>
    ''' Created signaled and used as a lock, so RenderBitmap, OnPaint and Dispose never touch
    ''' actualbitmap at the same time.
    ''' </summary>
    Private refreshhandle As New AutoResetEvent(True)
    Private actualbitmap As Bitmap

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                            ControlStyles.UserPaint Or _
                            ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            refreshhandle.WaitOne()
            If Not actualbitmap Is Nothing Then
                actualbitmap.Dispose()
            End If
            actualbitmap = Nothing
            refreshhandle.Set()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Draws bmp at once through a Graphics made for the control, then takes ownership of it: the
    ''' previous bitmap is disposed and bmp is kept for later repaints, so the caller must not
    ''' dispose it.
    ''' </summary>
    Public Sub RenderBitmap(ByVal bmp As Bitmap)
        refreshhandle.WaitOne()
        Try
            Dim gr As Graphics

            gr = Me.CreateGraphics()
            Me.renderbitmapcore(gr, bmp)
            gr.Dispose()
            If Not actualbitmap Is Nothing Then
                actualbitmap.Dispose()
            End If
            actualbitmap = bmp
        Finally
            refreshhandle.Set()
        End Try
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        refreshhandle.WaitOne()
        Try
            ' With no bitmap yet, the whole client area is filled dark grey; because background
            ' erasing is skipped, this fill is what keeps stale pixels from showing.
            If actualbitmap Is Nothing Then
                ' nothing to redraw, draw the rectangle that matches what the
                ' physical surface has...
                Dim defaultbrush As New SolidBrush(Color.FromArgb(64, 64, 64))
                e.Graphics.FillRectangle(defaultbrush, New Rectangle(0, 0, Width, Height))
                defaultbrush.Dispose()
            Else
                ' render what we had loaded before...
                renderbitmapcore(e.Graphics, actualbitmap)
            End If
        Finally
            refreshhandle.Set()
        End Try
    End Sub

    ''' <summary>
    ''' Left empty so the background is never erased before OnPaint, which avoids flicker; OnPaint
    ''' covers the whole area itself.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal pevent As System.Windows.Forms.PaintEventArgs)
        ' do nothing here
    End Sub
End Class
