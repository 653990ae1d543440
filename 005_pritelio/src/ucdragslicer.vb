' Implements a horizontal range slider drawn as two slice-image arrows that the user drags with
' the mouse. Its state is the arrows' left-edge pixel positions. The mouse handlers hit-test those
' positions, move one arrow by the pointer's delta, clamp it so the arrows neither overlap nor
' leave the control, then repaint and raise progress events. GetSlice and the drag code turn
' positions into fractions of the width left after the arrow margins. Reset and resizing move both
' arrows back to the ends.
Imports atsobservercommon

Partial Public Class ucDragSlicer

#Region "Public Events and Delegates"

    ''' <summary>
    ''' arrow is 0 for the left arrow and 1 for the right, as returned by testarrow.
    ''' </summary>
    Public Event DragStarted(ByVal arrow As Integer)
    ''' <summary>
    ''' progress is the dragged arrow's position as a fraction, computed the same way as in
    ''' GetSlice.
    ''' </summary>
    Public Event DragProgress(ByVal progress As Double)

#End Region


#Region "Public Methods"
    Public Sub Reset()
        leftarrow = 0
        rightarrow = Me.Width - drawslicetotalwidth
        Me.Refresh()
    End Sub
    ''' <summary>
    ''' Fractions divide by drawwidth = Width - 2*halfwidth. The right value gains one pixel once
    ''' the arrow reaches drawwidth-1. With 11-pixel arrows and Width 111, drawwidth is 101 and the
    ''' rightmost arrow sits at 100, so right = 101/101 = 1.0, while left at 0 gives 0.0.
    ''' </summary>
    Public Sub GetSlice(ByRef left As Double, ByRef right As Double)
        Dim drawwidth As Integer
        drawwidth = Me.Width - 2 * drawslicehalfwidth
        left = leftarrow / drawwidth
        right = CDbl(rightarrow + IIf(rightarrow < drawwidth - 1, 0, 1)) / drawwidth
    End Sub

#End Region


#Region "Drawing Methods"
    Protected Overloads Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.FillRectangle(Brushes.DimGray, e.ClipRectangle)
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic 'set interpolation mode
        Dim attribs As New System.Drawing.Imaging.ImageAttributes 'set wrapmode, avoid fuzzy pixels at sides of button
        attribs.SetWrapMode(Drawing2D.WrapMode.TileFlipXY) 'set attributes to wrap around edges of button
        e.Graphics.DrawImage(My.Resources.Resources.slice, New Rectangle(leftarrow, 0, drawslicetotalwidth, drawslicetotalheight), 0, 0, My.Resources.Resources.slice.Width, My.Resources.Resources.slice.Height, GraphicsUnit.Pixel, attribs)
        e.Graphics.DrawImage(My.Resources.Resources.slice, New Rectangle(rightarrow, 0, drawslicetotalwidth, drawslicetotalheight), 0, 0, My.Resources.Resources.slice.Width, My.Resources.Resources.slice.Height, GraphicsUnit.Pixel, attribs)
        attribs.Dispose()
    End Sub
    'arrows
    Private drawslicetotalwidth As Integer
    Private drawslicetotalheight As Integer
    Private drawslicehalfwidth As Integer
    ''' <summary>
    ''' Left-edge x of each arrow in pixels; checkarrow keeps the right arrow at least one arrow
    ''' width to the right of the left one.
    ''' </summary>
    Private leftarrow As Integer
    Private rightarrow As Integer
    ''' <summary>
    ''' -1 when no drag is active, otherwise 0 or 1 for the arrow being dragged.
    ''' </summary>
    Private draggedarrow As Integer = -1
    Private dragstart As Integer
    ''' <summary>
    ''' 0 while the default cursor is shown and 1 while the resize cursor is shown, so Cursor is
    ''' only reassigned when the state flips.
    ''' </summary>
    Private cursorstate As Integer
#End Region

#Region "User Events"
    Private Sub ucDragSlicer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        draggedarrow = testarrow(e.X)
        If draggedarrow = -1 Then Exit Sub
        dragstart = e.X
        If cursorstate = 0 Then
            cursorstate = 1
            Me.Cursor = Cursors.SizeWE
        End If
        RaiseEvent DragStarted(draggedarrow)
    End Sub
    Private Sub ucDragSlicer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Not dragging: only switch the cursor when the pointer enters or leaves an arrow.
        If draggedarrow = -1 Then
            Dim arrow As Integer
            arrow = testarrow(e.X)
            If arrow > -1 Then
                If cursorstate = 0 Then
                    cursorstate = 1
                    Me.Cursor = Cursors.SizeWE
                End If
            Else
                If cursorstate = 1 Then
                    cursorstate = 0
                    Me.Cursor = Cursors.Default
                End If
            End If
        Else
            Dim movepos As Integer
            Dim drawwidth As Integer
            Dim slicevalue As Double
            If draggedarrow = 0 Then
                movepos = leftarrow + e.X - dragstart
                ' dragstart follows the pointer on every move, so each delta is incremental, and
                ' after a clamp the arrow moves back as soon as the pointer reverses.
                dragstart = e.X
                checkarrow(movepos)
                ' Repaint and raise DragProgress only when clamping still left a real change.
                If movepos <> leftarrow Then
                    leftarrow = movepos
                    Me.Refresh()
                    drawwidth = Me.Width - 2 * drawslicehalfwidth
                    slicevalue = leftarrow / drawwidth
                    RaiseEvent DragProgress(slicevalue)
                End If
            Else
                movepos = rightarrow + e.X - dragstart
                dragstart = e.X
                checkarrow(movepos)
                If movepos <> rightarrow Then
                    rightarrow = movepos
                    Me.Refresh()
                    drawwidth = Me.Width - 2 * drawslicehalfwidth
                    slicevalue = CDbl(rightarrow + IIf(rightarrow < drawwidth - 1, 0, 1)) / drawwidth
                    RaiseEvent DragProgress(slicevalue)
                End If
            End If
        End If
    End Sub
    Private Sub ucDragSlicer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' The cursor stays as it is until the next MouseMove updates it.
        draggedarrow = -1
    End Sub
    Private Sub ucDragSlicer_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        leftarrow = 0
        rightarrow = Me.Width - drawslicetotalwidth
        Me.Refresh()
    End Sub

#End Region

#Region "Private Procedures"
    Private Function testarrow(ByVal x As Integer) As Integer
        ' Hit ranges are half-open, so when the arrows touch, the pixel at rightarrow belongs to
        ' the right arrow.
        If x >= leftarrow And x < leftarrow + drawslicetotalwidth Then Return 0
        If x >= rightarrow And x < rightarrow + drawslicetotalwidth Then Return 1
        Return -1
    End Function
    ''' <summary>
    ''' Clamps x in place for the arrow named by draggedarrow, using the other arrow's current
    ''' position and the control edges as bounds.
    ''' </summary>
    Private Sub checkarrow(ByRef x As Integer)
        If draggedarrow = 0 Then
            If x < 0 Then x = 0
            If x + drawslicetotalwidth > rightarrow Then x = rightarrow - drawslicetotalwidth
        Else
            If x + drawslicetotalwidth > Me.Width Then x = Me.Width - drawslicetotalwidth
            If x < leftarrow + drawslicetotalwidth Then x = leftarrow + drawslicetotalwidth
        End If
    End Sub

#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        drawslicetotalwidth = 11
        drawslicetotalheight = 11
        drawslicehalfwidth = 5
        ' Scales the arrow size by the monitor DPI factors; the total width is rebuilt as 2*half+1
        ' so it stays odd.
        If galvefen.monitordpixfactor > 0 Then
            drawslicetotalheight *= galvefen.monitordpiyfactor
            drawslicehalfwidth *= galvefen.monitordpixfactor
            drawslicetotalwidth = 2 * drawslicehalfwidth + 1
        End If
        ' Starts the right arrow flush against the right edge.
        rightarrow = Me.Width - drawslicetotalwidth

    End Sub

End Class
