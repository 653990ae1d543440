' Lets the user move and resize Label rectangles inside a container control with the mouse.
' AttachContainer hooks the container's mouse events and AttachLabels registers the labels. A
' mouse down over a visible label captures its bounds, the pointer position and an operation code
' (0 move, 1 left, 2 right, 3 top, 4 bottom). Later moves rebuild the bounds from that snapshot
' and clamp them to the container, and mouse up ends the drag. With no drag active, moves only
' update the cursor.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Windows.Forms
Imports atsobservercommon

Public Class cMaskController

    Private Const MINPIXELSIZE As Integer = 8

    Private corecontainer As Control
    Private corelabels() As Label
    Private corecount As Integer

    ''' <summary>
    ''' Index of the label being dragged, or -1 when no drag is active; mousemovehandler branches on
    ''' it.
    ''' </summary>
    Private activeindex As Integer = -1
    Private activeoperation As Integer
    ''' <summary>
    ''' Every move is computed from these mouse-down values rather than from the previous move, so a
    ''' clamp isn't carried forward and moving back restores the shape.
    ''' </summary>
    Private activebounds As Rectangle
    Private activemousex, activemousey As Integer

    ''' <summary>
    ''' Width of the edge grab zone: 4 pixels scaled by the galvefen factors.
    ''' </summary>
    Private borderx As Integer = CInt(4 * galvefen.monitordpixfactor)
    Private bordery As Integer = CInt(4 * galvefen.monitordpiyfactor)

#Region " Public Interface "

    Public Sub AttachContainer(ByVal container As Control)

        corecontainer = container
        AddHandler corecontainer.MouseDown, New MouseEventHandler(AddressOf mousedownhandler)
        AddHandler corecontainer.MouseUp, New MouseEventHandler(AddressOf mouseuphandler)
        AddHandler corecontainer.MouseMove, New MouseEventHandler(AddressOf mousemovehandler)

    End Sub

    Public Sub DetachContainer()

        If corecontainer Is Nothing Then Return

        RemoveHandler corecontainer.MouseDown, New MouseEventHandler(AddressOf mousedownhandler)
        RemoveHandler corecontainer.MouseUp, New MouseEventHandler(AddressOf mouseuphandler)
        RemoveHandler corecontainer.MouseMove, New MouseEventHandler(AddressOf mousemovehandler)

    End Sub

    Public Sub AttachLabels(ByVal ParamArray labels() As Label)

        ' The array replaces any earlier set, and its order decides which label wins where labels
        ' overlap.
        corelabels = labels
        corecount = corelabels.Length

    End Sub

#End Region

#Region " Event Handlers "

    Private Sub mousedownhandler(ByVal sender As Object, ByVal e As MouseEventArgs)

        Dim index As Integer = getcorelabel(e.X, e.Y)
        ' A press outside every visible label leaves activeindex at -1, so no drag starts. The
        ' mouse button isn't checked, so any button can start a drag.
        If index < 0 Then Return

        activeindex = index
        activebounds = corelabels(activeindex).Bounds
        activemousex = e.X
        activemousey = e.Y
        activeoperation = getcoreoperation(e.X, e.Y, activebounds)

        updatecursor(activeoperation)

    End Sub

    Private Sub mouseuphandler(ByVal sender As Object, ByVal e As MouseEventArgs)

        activeindex = -1

    End Sub

    Private Sub mousemovehandler(ByVal sender As Object, ByVal e As MouseEventArgs)

        If activeindex > -1 Then

            Dim newbounds As Rectangle

            Select Case activeoperation

                Case 0 ' Move

                    ' Move example: with start X 50, width 100 and container width 300, a pointer
                    ' moved 200 right gives X 250, which checkboundsaftermove pulls back to 200.
                    Dim nx As Integer = activebounds.X + (e.X - activemousex)
                    Dim ny As Integer = activebounds.Y + (e.Y - activemousey)
                    Dim nw As Integer = activebounds.Width
                    Dim nh As Integer = activebounds.Height

                    newbounds = New Rectangle(nx, ny, nw, nh)
                    checkboundsaftermove(newbounds, corecontainer.Width, corecontainer.Height)

                Case 1 ' Resize left

                    Dim nx As Integer = activebounds.X + (e.X - activemousex)
                    Dim ny As Integer = activebounds.Y
                    Dim nw As Integer = activebounds.Width - (e.X - activemousex)
                    Dim nh As Integer = activebounds.Height

                    newbounds = New Rectangle(nx, ny, nw, nh)
                    checkboundsaftersize2(newbounds, corecontainer.Width, corecontainer.Height)

                Case 2 ' Resize right

                    Dim nx As Integer = activebounds.X
                    Dim ny As Integer = activebounds.Y
                    Dim nw As Integer = activebounds.Width + (e.X - activemousex)
                    Dim nh As Integer = activebounds.Height

                    newbounds = New Rectangle(nx, ny, nw, nh)
                    checkboundsaftersize1(newbounds, corecontainer.Width, corecontainer.Height)

                Case 3 ' Resize top

                    Dim nx As Integer = activebounds.X
                    Dim ny As Integer = activebounds.Y + (e.Y - activemousey)
                    Dim nw As Integer = activebounds.Width
                    Dim nh As Integer = activebounds.Height - (e.Y - activemousey)

                    newbounds = New Rectangle(nx, ny, nw, nh)
                    checkboundsaftersize2(newbounds, corecontainer.Width, corecontainer.Height)

                Case 4 ' Resize bottom

                    Dim nx As Integer = activebounds.X
                    Dim ny As Integer = activebounds.Y
                    Dim nw As Integer = activebounds.Width
                    Dim nh As Integer = activebounds.Height + (e.Y - activemousey)

                    newbounds = New Rectangle(nx, ny, nw, nh)
                    checkboundsaftersize1(newbounds, corecontainer.Width, corecontainer.Height)

            End Select

            corelabels(activeindex).Bounds = newbounds

        Else

            Dim op As Integer = -1
            Dim index As Integer = getcorelabel(e.X, e.Y)

            If index > -1 Then
                op = getcoreoperation(e.X, e.Y, corelabels(index).Bounds)
            End If

            updatecursor(op)

        End If

    End Sub

#End Region

#Region " Check Bounds "

    Private Sub checkboundsaftermove(ByRef bounds As Rectangle, ByVal maxwidth As Integer, ByVal maxheight As Integer)

        ' Left and top are clamped first, so for a label larger than the container the later check
        ' wins and X or Y ends up negative.
        If bounds.X < 0 Then bounds.X = 0
        If bounds.Y < 0 Then bounds.Y = 0

        If bounds.X + bounds.Width > maxwidth Then bounds.X = maxwidth - bounds.Width
        If bounds.Y + bounds.Height > maxheight Then bounds.Y = maxheight - bounds.Height

    End Sub

    Private Sub checkboundsaftersize1(ByRef bounds As Rectangle, ByVal maxwidth As Integer, ByVal maxheight As Integer)

        ' Used for right and bottom resizes, where X and Y stay put. For X 250 and width 80 in a
        ' 300-wide container, the width is cut to 50.
        If bounds.Width < MINPIXELSIZE Then bounds.Width = MINPIXELSIZE
        If bounds.Height < MINPIXELSIZE Then bounds.Height = MINPIXELSIZE

        If bounds.X + bounds.Width > maxwidth Then bounds.Width = maxwidth - bounds.X
        If bounds.Y + bounds.Height > maxheight Then bounds.Height = maxheight - bounds.Y

    End Sub

    Private Sub checkboundsaftersize2(ByRef bounds As Rectangle, ByVal maxwidth As Integer, ByVal maxheight As Integer)

        ' Used for left and top resizes: a too-small size is fixed by moving the near edge, so the
        ' opposite edge stays put. For example, right edge 150 and width 3 give X 142 and width 8.
        If bounds.Width < MINPIXELSIZE Then
            bounds.X = bounds.Right - MINPIXELSIZE
            bounds.Width = MINPIXELSIZE
        End If

        If bounds.Height < MINPIXELSIZE Then
            bounds.Y = bounds.Bottom - MINPIXELSIZE
            bounds.Height = MINPIXELSIZE
        End If

        ' A negative X is folded into the width so the right edge stays put: X -20 with width 120
        ' becomes X 0 with width 100.
        If bounds.X < 0 Then
            bounds.Width += bounds.X
            bounds.X = 0
        End If

        If bounds.Y < 0 Then
            bounds.Height += bounds.Y
            bounds.Y = 0
        End If

    End Sub

#End Region

#Region " Utility "

    Private Function getcorelabel(ByVal x As Integer, ByVal y As Integer) As Integer

        ' Returns the first visible label in array order whose bounds contain the point, or -1.
        For index As Integer = 0 To corecount - 1
            If corelabels(index).Visible Then
                If corelabels(index).Bounds.Contains(x, y) Then Return index
            End If
        Next

        Return -1

    End Function

    Private Function getcoreoperation(ByVal x As Integer, ByVal y As Integer, ByVal bounds As Rectangle) As Integer

        ' islefthalf is true when the label's left edge lies past the container's midpoint, and
        ' istophalf works the same way for Y. Each flag only decides which edge is tested first
        ' when a narrow label's grab zones overlap; with width 400 and X 250 the left edge goes
        ' first.
        Dim islefthalf As Boolean = bounds.X > (corecontainer.Width / 2)
        Dim istophalf As Boolean = bounds.Y > (corecontainer.Height / 2)

        ' Grab zones extend borderx pixels inside each side. Left and right are tested before top
        ' and bottom, so a corner gives a sideways resize and the interior gives 0 (move).
        If islefthalf Then
            If x < bounds.X + borderx Then Return 1
            If x > bounds.Right - borderx Then Return 2
        Else
            If x > bounds.Right - borderx Then Return 2
            If x < bounds.X + borderx Then Return 1
        End If

        If istophalf Then
            If y < bounds.Y + bordery Then Return 3
            If y > bounds.Bottom - bordery Then Return 4
        Else
            If y > bounds.Bottom - bordery Then Return 4
            If y < bounds.Y + bordery Then Return 3
        End If

        Return 0

    End Function

    Private Sub updatecursor(ByVal operation As Integer)

        Dim newcursor As Cursor

        Select Case operation

            Case -1, 0 ' None or Move
                newcursor = Cursors.Default
            Case 1, 2 ' LeftRight
                newcursor = Cursors.SizeWE
            Case 3, 4 ' TopBottom
                newcursor = Cursors.SizeNS
            Case Else
                newcursor = Cursors.Default

        End Select

        ' Assigning only on change avoids resetting the cursor on every mouse move.
        If newcursor <> corecontainer.Cursor Then
            corecontainer.Cursor = newcursor
        End If

    End Sub

#End Region

End Class
