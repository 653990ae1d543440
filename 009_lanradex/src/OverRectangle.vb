''' <summary>
''' A rectangle framed over a control, such as a mask over the video surface. The rectangle is
''' kept in the units of its range: pixels of the control (rangetype 0), an absolute size such as
''' the native video size (1) or a relative range of 0 to n on both axes (2). The frame is drawn by
''' four edge strips, so clicks inside the rectangle still reach the control below; the edges of
''' a sizable, enabled rectangle can be dragged.
''' </summary>
Public Class OverRectangle
    Implements IDisposable

    Public Event Resize(ByVal tag As Integer)

    Public Tag As Integer
    Public rangetype As Integer

    Friend framewidth As Integer = 2

    ' left, top, right, bottom
    Private edges(3) As Label
    Private container As Control
    Private sizable As Boolean
    Private enabledproperty As Boolean
    Private visibleproperty As Boolean
    Private rangerectangle As Rectangle
    Private rangesize As Size
    Private cliprectangle As Rectangle
    Private clipfollow As Boolean
    Private dragedge As Integer = -1
    Private dragpoint As Point

    Public Sub New(ByVal color As Color, ByVal sizable As Boolean)

        Me.sizable = sizable

        For i As Integer = 0 To 3
            edges(i) = New Label With {.BackColor = color, .Visible = False}
            AddHandler edges(i).MouseDown, AddressOf edgedownhandler
            AddHandler edges(i).MouseMove, AddressOf edgemovehandler
            AddHandler edges(i).MouseUp, AddressOf edgeuphandler
        Next

        Enabled = True

    End Sub

    Public Property ForeColor As Color
        Get
            Return edges(0).BackColor
        End Get
        Set(ByVal value As Color)
            For Each edge As Label In edges
                edge.BackColor = value
            Next
        End Set
    End Property

    Public Property Visible As Boolean
        Get
            Return visibleproperty
        End Get
        Set(ByVal value As Boolean)
            visibleproperty = value
            For Each edge As Label In edges
                edge.Visible = value
            Next
        End Set
    End Property

    ''' <summary>
    ''' Only an enabled rectangle can be resized by its edges.
    ''' </summary>
    Public Property Enabled As Boolean
        Get
            Return enabledproperty
        End Get
        Set(ByVal value As Boolean)
            enabledproperty = value
            For i As Integer = 0 To 3
                edges(i).Cursor = If(sizable AndAlso value, If(i Mod 2 = 0, Cursors.SizeWE, Cursors.SizeNS), Cursors.Default)
            Next
        End Set
    End Property

    Public Sub AddToControl(ByVal control As Control)

        container = control
        container.Controls.AddRange(edges)
        AddHandler container.Resize, AddressOf containerresizehandler
        containerresizehandler(container, EventArgs.Empty)
        BringToFront()

    End Sub

    Public Sub RemoveFromControl()

        If container Is Nothing Then Exit Sub

        RemoveHandler container.Resize, AddressOf containerresizehandler
        For Each edge As Label In edges
            container.Controls.Remove(edge)
        Next
        container = Nothing

    End Sub

    Public Sub BringToFront()
        For Each edge As Label In edges
            edge.BringToFront()
        Next
    End Sub

    Public Sub SetRectangle(ByVal rectangle As Rectangle)
        rangerectangle = rectangle
        layout()
    End Sub

    Public Function GetRectangle() As Rectangle
        Return rangerectangle
    End Function

    Public Function GetArea() As Long
        Return CLng(rangerectangle.Width) * rangerectangle.Height
    End Function

    ''' <summary>
    ''' x and y are pixels of the control the rectangle lies on.
    ''' </summary>
    Public Function Contains(ByVal x As Integer, ByVal y As Integer) As Boolean
        Return convert(rangerectangle, True).Contains(x, y)
    End Function

    ''' <summary>
    ''' Moves the rectangle by pixels of the control, kept inside the clipping rectangle.
    ''' </summary>
    Public Sub MoveRelative(ByVal x As Integer, ByVal y As Integer)

        Dim pixels As Rectangle = convert(rangerectangle, True)
        pixels.Offset(x, y)
        If Not cliprectangle.IsEmpty Then
            pixels.X = Math.Max(cliprectangle.Left, Math.Min(pixels.X, cliprectangle.Right - pixels.Width))
            pixels.Y = Math.Max(cliprectangle.Top, Math.Min(pixels.Y, cliprectangle.Bottom - pixels.Height))
        End If

        ' Only the location goes back through the scale, so the size stays exact.
        rangerectangle.Location = convert(pixels, False).Location
        layout()

    End Sub

    ''' <summary>
    ''' The rectangle, in pixels of the control, that moves and resizes stay in; with follow set it
    ''' follows the control's size from then on.
    ''' </summary>
    Public Sub SetClippingRectangle(ByVal rectangle As Rectangle, ByVal follow As Boolean)
        cliprectangle = rectangle
        clipfollow = follow
    End Sub

    Public Sub SetRelativeRange(ByVal range As Integer)
        rangetype = 2
        rangesize = New Size(range, range)
        layout()
    End Sub

    Public Sub SetAbsoluteRange(ByVal width As Integer, ByVal height As Integer, ByVal update As Boolean)
        rangetype = 1
        rangesize = New Size(width, height)
        If update Then layout()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RemoveFromControl()
        For Each edge As Label In edges
            edge.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Scales a rectangle from range units to pixels of the control, or back.
    ''' </summary>
    Private Function convert(ByVal rectangle As Rectangle, ByVal topixels As Boolean) As Rectangle

        If rangetype = 0 OrElse container Is Nothing OrElse rangesize.Width = 0 OrElse rangesize.Height = 0 Then Return rectangle
        If container.ClientSize.Width = 0 OrElse container.ClientSize.Height = 0 Then Return rectangle

        Dim factorx As Double = container.ClientSize.Width / rangesize.Width
        Dim factory As Double = container.ClientSize.Height / rangesize.Height
        If Not topixels Then
            factorx = 1 / factorx
            factory = 1 / factory
        End If

        Return Rectangle.FromLTRB(CInt(rectangle.Left * factorx), CInt(rectangle.Top * factory), CInt(rectangle.Right * factorx), CInt(rectangle.Bottom * factory))

    End Function

    Private Sub layout()

        If container Is Nothing Then Exit Sub

        Dim pixels As Rectangle = convert(rangerectangle, True)
        edges(0).Bounds = New Rectangle(pixels.Left, pixels.Top, framewidth, pixels.Height)
        edges(1).Bounds = New Rectangle(pixels.Left, pixels.Top, pixels.Width, framewidth)
        edges(2).Bounds = New Rectangle(pixels.Right - framewidth, pixels.Top, framewidth, pixels.Height)
        edges(3).Bounds = New Rectangle(pixels.Left, pixels.Bottom - framewidth, pixels.Width, framewidth)

    End Sub

    Private Sub containerresizehandler(ByVal sender As Object, ByVal e As EventArgs)
        If clipfollow Then cliprectangle = container.ClientRectangle
        layout()
    End Sub

    Private Sub edgedownhandler(ByVal sender As Object, ByVal e As MouseEventArgs)
        If Not sizable OrElse Not enabledproperty OrElse e.Button <> MouseButtons.Left Then Exit Sub
        dragedge = Array.IndexOf(edges, sender)
        dragpoint = Control.MousePosition
    End Sub

    Private Sub edgemovehandler(ByVal sender As Object, ByVal e As MouseEventArgs)

        If dragedge = -1 Then Exit Sub

        Dim x As Integer = Control.MousePosition.X - dragpoint.X
        Dim y As Integer = Control.MousePosition.Y - dragpoint.Y
        If x = 0 AndAlso y = 0 Then Exit Sub
        dragpoint = Control.MousePosition

        ' The dragged edge moves; the rectangle keeps at least 3 pixels on each side.
        Dim pixels As Rectangle = convert(rangerectangle, True)
        Dim left As Integer = pixels.Left
        Dim top As Integer = pixels.Top
        Dim right As Integer = pixels.Right
        Dim bottom As Integer = pixels.Bottom
        Select Case dragedge
            Case 0
                left = Math.Min(left + x, right - 3)
            Case 1
                top = Math.Min(top + y, bottom - 3)
            Case 2
                right = Math.Max(right + x, left + 3)
            Case 3
                bottom = Math.Max(bottom + y, top + 3)
        End Select
        pixels = Rectangle.FromLTRB(left, top, right, bottom)
        If Not cliprectangle.IsEmpty Then pixels.Intersect(cliprectangle)

        rangerectangle = convert(pixels, False)
        layout()

        RaiseEvent Resize(Tag)

    End Sub

    Private Sub edgeuphandler(ByVal sender As Object, ByVal e As MouseEventArgs)
        dragedge = -1
    End Sub

End Class
