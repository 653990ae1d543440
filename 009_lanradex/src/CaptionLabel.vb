''' <summary>
''' The caption bar of a viewer: a text on the left (its first "|" stands for a space, a leading
''' one for nothing), one in the centre and one on the right, and before the right edge a row of
''' indicator dots. Dragging the caption raises the drag events with screen points.
''' </summary>
Public Class CaptionLabel
    Inherits Control

    ''' <summary>
    ''' DragStarted is raised once per drag. This happens only after a left-button press and then a
    ''' move beyond the system drag size. DragMoved and DragDropped pass the pointer converted with
    ''' PointToScreen, not client coordinates.
    ''' </summary>
    Public Event DragStarted()
    Public Event DragMoved(ByVal screenpoint As Point)
    Public Event DragDropped(ByVal screenpoint As Point)

    Public Enum Symbol
        None
    End Enum

    Private captiontextproperty As String = ""
    Private captiontextcenterproperty As String = ""
    Private captiontextrightproperty As String = ""
    ''' <summary>
    ''' Both dictionaries are sorted by index, so the dots keep their key order on screen whatever
    ''' order they were set in.
    ''' </summary>
    Private indicators As New SortedDictionary(Of Integer, Color)
    Private customindicators As New SortedDictionary(Of Integer, Color)
    Private dragorigin As Point
    ' 0 none, 1 pressed, 2 dragging
    Private dragstatus As Integer

    Public Sub New()
        ' The control paints itself entirely in OnPaint with double buffering. ResizeRedraw
        ' repaints on any size change, because dot size and positions are derived from Height and
        ' Width.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
    End Sub

    Public Property CaptionSymbol As Integer

    Public Property CaptionText As String
        Get
            Return captiontextproperty
        End Get
        Set(ByVal value As String)
            captiontextproperty = value
            Invalidate()
        End Set
    End Property

    Public Property CaptionTextCenter As String
        Get
            Return captiontextcenterproperty
        End Get
        Set(ByVal value As String)
            captiontextcenterproperty = value
            Invalidate()
        End Set
    End Property

    Public Property CaptionTextRight As String
        Get
            Return captiontextrightproperty
        End Get
        Set(ByVal value As String)
            captiontextrightproperty = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' An empty colour leaves the indicator's place blank.
    ''' </summary>
    Public Sub SetIndicator(ByVal index As Integer, ByVal color As Color)
        ' The indexer adds or replaces, so setting an index twice keeps one dot. An empty colour
        ' still occupies a slot.
        indicators(index) = color
        Invalidate()
    End Sub

    Public Sub ResetIndicator(ByVal index As Integer)
        ' Removing an index that was never set does nothing, but the control is still invalidated.
        indicators.Remove(index)
        Invalidate()
    End Sub

    Public Sub SetCustomIndicator(ByVal index As Integer, ByVal color As Color)
        customindicators(index) = color
        Invalidate()
    End Sub

    Public Sub ResetCustomIndicator(ByVal index As Integer)
        customindicators.Remove(index)
        Invalidate()
    End Sub

    Public Sub ResetAllIndicators()
        indicators.Clear()
        customindicators.Clear()
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        MyBase.OnPaint(e)

        ' Indicators are drawn from the right edge leftwards, the custom ones outermost.
        Dim dotsize As Integer = Height \ 2
        ' For example, with Height 20 and Width 200, dotsize is 10 and right starts at 195. Each
        ' indicator steps 15 left (a dot plus a half-dot gap), so two dots sit at x 180 and 165.
        Dim right As Integer = Width - dotsize \ 2
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        For Each indicator As KeyValuePair(Of Integer, Color) In indicators.Concat(customindicators).Reverse()
            right -= dotsize + dotsize \ 2
            ' The step is taken before this check, so a blank slot keeps the other dots in place.
            If indicator.Value.IsEmpty Then Continue For
            Using brush As New SolidBrush(indicator.Value)
                e.Graphics.FillEllipse(brush, right, (Height - dotsize) \ 2, dotsize, dotsize)
            End Using
        Next

        ' The text area stops 4 pixels left of the last dot slot. With no indicators, it ends near
        ' the right edge.
        Dim area As Rectangle = Rectangle.FromLTRB(4, 0, right - 4, Height)
        Dim separator As Integer = captiontextproperty.IndexOf("|"c)
        ' "|Cam 1" becomes "Cam 1" and "Cam|1" becomes "Cam 1". Only the first bar is replaced;
        ' later bars are drawn as they are.
        Dim lefttext As String = If(separator = -1, captiontextproperty, captiontextproperty.Remove(separator, 1).Insert(separator, If(separator = 0, "", " ")))

        ' One StringFormat serves all three texts and only its horizontal alignment changes
        ' between them. All three share one area, so long texts can overlap, each trimmed with an
        ' ellipsis.
        Using brush As New SolidBrush(ForeColor), format As New StringFormat(StringFormatFlags.NoWrap)
            format.LineAlignment = StringAlignment.Center
            format.Trimming = StringTrimming.EllipsisCharacter
            e.Graphics.DrawString(lefttext, Font, brush, area, format)
            format.Alignment = StringAlignment.Center
            e.Graphics.DrawString(captiontextcenterproperty, Font, brush, area, format)
            format.Alignment = StringAlignment.Far
            e.Graphics.DrawString(captiontextrightproperty, Font, brush, area, format)
        End Using

    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button <> MouseButtons.Left Then Exit Sub
        dragorigin = e.Location
        dragstatus = 1
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        ' The threshold is checked per axis and must be exceeded, not just reached.
        If dragstatus = 1 AndAlso (Math.Abs(e.X - dragorigin.X) > SystemInformation.DragSize.Width OrElse Math.Abs(e.Y - dragorigin.Y) > SystemInformation.DragSize.Height) Then
            dragstatus = 2
            RaiseEvent DragStarted()
        End If
        ' The move that starts the drag also raises DragMoved, right after DragStarted.
        If dragstatus = 2 Then RaiseEvent DragMoved(PointToScreen(e.Location))
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If dragstatus = 2 Then RaiseEvent DragDropped(PointToScreen(e.Location))
        ' The state resets on every release, so a press released before the threshold raises no
        ' drag event.
        dragstatus = 0
    End Sub

End Class
