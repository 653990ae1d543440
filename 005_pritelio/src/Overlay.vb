' Draws an alarm outline and a list of RenderObject shapes, captions and colour swatches, either
' on this control or on any Graphics the caller supplies. Update takes over a new path and object
' list and repaints, and OnPaint draws them. Each Update, Reset or Dispose first disposes the
' previous alarm path and the objects' paths. The shared Render and Free give the same drawing and
' cleanup without a control instance.
Imports atscommon

Public Class Overlay
    Inherits Control

    Private overlayalarmpath As Drawing2D.GraphicsPath
    Private overlayobjectlist As List(Of RenderObject)
    Private overlayfont As Font

    ''' <summary>
    ''' Palette for the swatches: a nibble value n of 1 to 8 selects entry n-1.
    ''' </summary>
    Private Shared ReadOnly objectcolors() As Color = {Color.FromArgb(50, 50, 50), Color.FromArgb(200, 200, 200), Color.FromArgb(255, 0, 0), Color.FromArgb(0, 255, 0), Color.FromArgb(0, 0, 255), Color.FromArgb(255, 0, 255), Color.FromArgb(255, 255, 0), Color.FromArgb(255, 165, 0)}

    Public Sub New()
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
    End Sub
    Public Shared Sub Render(graphics As Graphics, alarmpath As Drawing2D.GraphicsPath, objectlist As List(Of RenderObject), font As Font)
        rendercore(graphics, alarmpath, objectlist, font, True)
    End Sub
    Public Shared Sub Free(alarmpath As Drawing2D.GraphicsPath, objectlist As List(Of RenderObject))
        freecore(alarmpath, objectlist)
    End Sub
    ''' <summary>
    ''' The control owns the passed path and the objects' paths from here on, and the next Update,
    ''' Reset or Dispose disposes them.
    ''' </summary>
    Public Sub Update(alarmpath As Drawing2D.GraphicsPath, objectlist As List(Of RenderObject), font As Font)
        freecore(overlayalarmpath, overlayobjectlist)
        overlayalarmpath = alarmpath
        overlayobjectlist = objectlist
        overlayfont = font
        Refresh()
    End Sub
    Public Sub Reset()
        freecore(overlayalarmpath, overlayobjectlist)
        overlayalarmpath = Nothing
        overlayobjectlist = Nothing
        overlayfont = Nothing
    End Sub
    Protected Overrides Sub Dispose(disposing As Boolean)
        freecore(overlayalarmpath, overlayobjectlist)
        MyBase.Dispose(disposing)
    End Sub
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        rendercore(e.Graphics, overlayalarmpath, overlayobjectlist, overlayfont, False)
    End Sub
    Private Shared Sub rendercore(g As Graphics, alarmpath As Drawing2D.GraphicsPath, objectlist As List(Of RenderObject), font As Font, gpu As Boolean)

        ' Render passes True and gets AntiAlias. OnPaint passes False and gets HighQuality.
        g.SmoothingMode = If(gpu, Drawing2D.SmoothingMode.AntiAlias, Drawing2D.SmoothingMode.HighQuality)
        g.CompositingQuality = Drawing2D.CompositingQuality.HighSpeed

        Dim format = New StringFormat With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Center}

        If alarmpath IsNot Nothing Then
            Dim brush = New SolidBrush(Color.Red)
            Using pen = New Pen(brush)
                ' The outline is filled and stroked in the same red.
                g.FillPath(brush, alarmpath)
                g.DrawPath(pen, alarmpath)
            End Using
            brush.Dispose()
        End If

        If objectlist IsNot Nothing Then
            For Each o In objectlist
                Dim backbrush = New SolidBrush(o.backcolor)
                Dim forebrush = New SolidBrush(o.forecolor)
                If o.path IsNot Nothing Then g.FillPath(backbrush, o.path)

                If o.arealist.Count > 0 Then g.FillRectangles(backbrush, o.arealist.ToArray)
                ' Objects without a caption area skip the caption and swatches, but the jump still
                ' reaches the brush disposal below.
                If o.captionarea.IsEmpty Then GoTo skipcaption

                ' The text is anchored at the left edge and the vertical centre, using integer
                ' division. For example, Top 10 and Height 21 give y = 20, and the format's centre
                ' line alignment centres the text there.
                Dim point = New PointF(o.captionarea.Left, o.captionarea.Top + o.captionarea.Height \ 2)
                g.FillRectangle(backbrush, o.captionarea)
                g.DrawString(o.captiontext, font, forebrush, point, format)

                If o.colors > 0 Then
                    Dim pen = New Pen(forebrush)
                    Dim area = o.colorsarea
                    ' The low nibble selects the upper swatch and the high nibble the lower one.
                    ' For example, colors = &H23 fills colorsarea with entry 2 (red) and, one area
                    ' height below it, entry 1 (light grey). A nibble of 0 draws nothing for that
                    ' slot.
                    Dim index = o.colors And &HF

                    If index > 0 Then
                        Using brush = New SolidBrush(objectcolors(index - 1))
                            g.FillRectangle(brush, area)
                        End Using
                        g.DrawRectangle(pen, area)
                    End If

                    index = o.colors >> 4
                    If index > 0 Then
                        ' The second swatch sits directly under the first, even when the first was
                        ' skipped.
                        area.Y += area.Height
                        Using brush = New SolidBrush(objectcolors(index - 1))
                            g.FillRectangle(brush, area)
                        End Using
                        g.DrawRectangle(pen, area)
                    End If
                    pen.Dispose()
                End If
skipcaption:
                backbrush.Dispose()
                forebrush.Dispose()
            Next
        End If
        format.Dispose()
    End Sub
    ''' <summary>
    ''' Disposes only the GraphicsPath objects. The lists, area rectangles and font are not touched.
    ''' Null arguments and null object paths are skipped.
    ''' </summary>
    Private Shared Sub freecore(alarmpath As Drawing2D.GraphicsPath, objectlist As List(Of RenderObject))

        alarmpath?.Dispose()

        If objectlist Is Nothing Then Return
        For Each o In objectlist
            o.path?.Dispose()
        Next
    End Sub
End Class
