' A user control for pan/tilt and zoom input. The user drags on a square label for pan/tilt and on
' a second label for zoom, and other callers can push values in too. Both paths go through
' updatepantilt and updatezoom, which store the value, repaint the label and raise an event that
' carries a source code: mouse input uses 2 and Reset uses 0. Each axis holds an integer from -20
' to 20, mapped onto 41 equal cells whose pixel size is set in OnHandleCreated, so drag handling
' and painting depend on that having run first.
Imports telmevia

Public Class ucPTZ

    ''' <summary>
    ''' Raised only when the stored value actually changes; source is passed through unchanged.
    ''' </summary>
    Public Event PanTiltChanged(ByVal panvalue As Integer, ByVal tiltvalue As Integer, ByVal source As Integer)
    Public Event ZoomChanged(ByVal zoomvalue As Integer, ByVal source As Integer)

    Private ptzenabledproperty As Boolean
    ''' <summary>
    ''' Pixel size of one of the 41 cells on the pan/tilt label, used for both axes; zero until the
    ''' handle exists.
    ''' </summary>
    Private pantiltstep As Single
    Private zoomstep As Single
    Private ptzpanvalue As Integer
    Private ptztiltvalue As Integer
    Private ptzzoomvalue As Integer
    ''' <summary>
    ''' True only between MouseDown and MouseUp, so MouseMove acts only while a button is held.
    ''' </summary>
    Private mousepantilt As Boolean
    Private mousezoom As Boolean

    Public Sub New()

        InitializeComponent()

    End Sub

    Public Sub ExternalPanTilt(ByVal panvalue As Integer, ByVal tiltvalue As Integer, ByVal source As Integer)

        ' A disabled control ignores outside input entirely.
        If Enabled = False Then Exit Sub

        ' Clamps while keeping the sign: -35 becomes -20, and values already inside -20..20 pass
        ' through.
        If Math.Abs(panvalue) > 20 Then panvalue = Math.Sign(panvalue) * 20
        If Math.Abs(tiltvalue) > 20 Then tiltvalue = Math.Sign(tiltvalue) * 20

        updatepantilt(panvalue, tiltvalue, source)

    End Sub

    Public Sub ExternalZoom(ByVal zoomvalue As Integer, ByVal source As Integer)

        If Enabled = False Then Exit Sub

        If Math.Abs(zoomvalue) > 20 Then zoomvalue = Math.Sign(zoomvalue) * 20

        updatezoom(zoomvalue, source)

    End Sub

    ''' <summary>
    ''' Raises events only for axes not already at zero, since the update methods skip unchanged
    ''' values.
    ''' </summary>
    Public Sub Reset()
        updatepantilt(0, 0, 0)

        updatezoom(0, 0)
    End Sub


    Protected Overrides Sub OnHandleCreated(e As System.EventArgs)

        MyBase.OnHandleCreated(e)

        ' 41 cells because -20..20 inclusive is 41 values; tilt also uses this width-based step.
        pantiltstep = mainlabel.Width / 41.0F
        zoomstep = zoomlabel.Height / 41.0F

    End Sub

    Private Sub updatepantilt(ByVal pan As Integer, ByVal tilt As Integer, ByVal source As Integer)

        ' Skipping identical values keeps repeated MouseMove calls in the same cell from
        ' repainting or re-raising the event.
        If ptzpanvalue = pan AndAlso ptztiltvalue = tilt Then Exit Sub

        ptzpanvalue = pan
        ptztiltvalue = tilt

        mainlabel.Refresh()

        RaiseEvent PanTiltChanged(ptzpanvalue, ptztiltvalue, source)

    End Sub

    Private Sub updatezoom(ByVal zoom As Integer, ByVal source As Integer)

        If ptzzoomvalue = zoom Then Exit Sub

        ptzzoomvalue = zoom

        zoomlabel.Refresh()

        RaiseEvent ZoomChanged(ptzzoomvalue, source)

    End Sub

    Private Sub mainlabel_MouseDown(sender As Object, e As MouseEventArgs) Handles mainlabel.MouseDown

        mousepantilt = True

        ' Runs the move logic at once, so a click without movement still sets a position.
        mainlabel_MouseMove(sender, e)

    End Sub

    Private Sub mainlabel_MouseMove(sender As Object, e As MouseEventArgs) Handles mainlabel.MouseMove

        If mousepantilt = False Then Exit Sub

        ' With a width of 205 the step is 5, so X=102 gives Int(20.4)=20, which becomes pan 0
        ' after the offset, and X=0 gives -20.
        Dim pan As Integer = Int(e.X / pantiltstep)
        If pan < 0 Then pan = 0
        If pan > 40 Then pan = 40

        Dim tilt As Integer = Int(e.Y / pantiltstep)
        If tilt < 0 Then tilt = 0
        If tilt > 40 Then tilt = 40

        pan -= 20
        tilt -= 20

        ' Screen Y grows downward, so negating makes the top edge +20.
        tilt *= -1

        updatepantilt(pan, tilt, 2)

    End Sub

    Private Sub mainlabel_MouseUp(sender As Object, e As MouseEventArgs) Handles mainlabel.MouseUp

        mousepantilt = False

        ' Releasing the button re-centres both axes to 0.
        updatepantilt(0, 0, 2)

    End Sub

    Private Sub zoomlabel_MouseDown(sender As Object, e As MouseEventArgs) Handles zoomlabel.MouseDown

        mousezoom = True

        zoomlabel_MouseMove(sender, e)

    End Sub

    Private Sub zoomlabel_MouseMove(sender As Object, e As MouseEventArgs) Handles zoomlabel.MouseMove

        If mousezoom = False Then Exit Sub

        Dim zoom As Integer = Int(e.Y / zoomstep)
        If zoom < 0 Then zoom = 0
        If zoom > 40 Then zoom = 40

        zoom -= 20

        ' Same inversion as tilt: the top of the zoom label gives +20.
        zoom *= -1

        updatezoom(zoom, 2)

    End Sub

    Private Sub zoomlabel_MouseUp(sender As Object, e As MouseEventArgs) Handles zoomlabel.MouseUp

        mousezoom = False

        updatezoom(0, 2)

    End Sub

    Private Sub mainlabel_Paint(sender As Object, e As PaintEventArgs) Handles mainlabel.Paint

        If Enabled = False Then Exit Sub

        Dim xdotsize As Integer = 6 * Skin.monitordpixfactor
        Dim ydotsize As Integer = 6 * Skin.monitordpiyfactor

        ' Inverse of the mouse mapping: the cell index times the step, plus half a step, centres
        ' the dot in its cell; pan 0 with step 5 gives 102.
        Dim xpos As Integer = (ptzpanvalue + 20) * pantiltstep + pantiltstep / 2
        Dim ypos As Integer = (-(ptztiltvalue - 20)) * pantiltstep + pantiltstep / 2

        Dim p As New Pen(Me.BackColor)

        e.Graphics.DrawLine(p, mainlabel.Width \ 2, 0, mainlabel.Width \ 2, mainlabel.Height)
        e.Graphics.DrawLine(p, 0, mainlabel.Height \ 2, mainlabel.Width, mainlabel.Height \ 2)

        p.Color = Skin.KNOWNCOLORS.SKINTEXTLOWCOLOR

        Dim center As New Point(mainlabel.Width \ 2, mainlabel.Height \ 2)

        ' Draws arms from the centre to the dot's column and row, showing each axis' offset.
        e.Graphics.DrawLine(p, center.X, center.Y, xpos, center.Y)
        e.Graphics.DrawLine(p, center.X, center.Y, center.X, ypos)

        p.Dispose()

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.FillEllipse(Skin.skintextbrush, xpos - xdotsize \ 2, ypos - ydotsize \ 2, xdotsize, ydotsize)

    End Sub

    Private Sub zoomlabel_Paint(sender As Object, e As PaintEventArgs) Handles zoomlabel.Paint

        If Enabled = False Then Exit Sub

        Dim p As New Pen(Me.BackColor)

        e.Graphics.DrawLine(p, 0, zoomlabel.Height \ 2, zoomlabel.Width, zoomlabel.Height \ 2)

        p.Color = Skin.KNOWNCOLORS.SKINTEXTLOWCOLOR

        ' Zoom is shown as vertical lines at both edges, running from the middle to the current
        ' value's row.
        Dim ypos As Integer = (-(ptzzoomvalue - 20)) * zoomstep + zoomstep / 2

        If ypos <> 0 Then
            Dim xpos As Integer = zoomlabel.Height \ 2
            e.Graphics.DrawLine(p, 0, xpos, 0, ypos)
            e.Graphics.DrawLine(p, zoomlabel.Width - 1, xpos, zoomlabel.Width - 1, ypos)
            p.Dispose()
        End If

    End Sub

End Class
