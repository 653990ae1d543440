' Shows a controller's state in a user control: a dot in a square area gives pan and tilt,
' gradient bars give pan, tilt and zoom by direction, and 20 labels give button states. Open
' derives pixel scales from a sensitivity, and PanTilt and Zoom store values and refresh only the
' labels whose Paint handlers draw from them. Layout is fixed and brushes are built when the
' window handle is created. The brushes are disposed when the handle is destroyed, so the bar
' handlers depend on that setup before they paint.
Imports telmevia
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Math


Public Class JoystickControl

    ''' <summary>
    ''' Matches the 20 labels gathered by collectbuttons; EnableButtons walks exactly this many.
    ''' </summary>
    Private Const MAXBUTTONS As Integer = 20

    ''' <summary>
    ''' Guards disposecustomgraphics so it only disposes brushes that were created, and can run more
    ''' than once.
    ''' </summary>
    Private brushesloaded As Boolean
    Dim brush1 As LinearGradientBrush
    Dim brush2 As LinearGradientBrush
    Dim brush3 As LinearGradientBrush
    Dim brush4 As LinearGradientBrush
    Dim brush5 As LinearGradientBrush
    Dim brush6 As LinearGradientBrush
    Dim fillbrush As SolidBrush

    ''' <summary>
    ''' Set by Open and read by the Paint handlers to turn values into pixels.
    ''' </summary>
    Private drawsensitivity As Integer
    Private drawareastep As Single
    Private drawareacenter As Integer
    Private drawstep As Single

    Private panvalue As Integer
    Private tiltvalue As Integer
    Private zoomvalue As Integer

    Private buttonlabels() As Label

    Public Sub New()
        InitializeComponent()
        collectbuttons()

    End Sub

    ''' <summary>
    ''' With mainlabel width 110 and sensitivity 5, drawareastep is 110/11 = 10, one cell per value
    ''' from -5 to 5. With a pan label width of 50, drawstep is 50/5 = 10 pixels per unit of bar
    ''' length.
    ''' </summary>
    Public Sub Open(ByVal sensitivity As Integer)
        drawsensitivity = sensitivity
        drawareastep = mainlabel.Width / (2 * sensitivity + 1)
        drawareacenter = CInt(Int(mainlabel.Width / 2))
        drawstep = panleftlabel.Width / sensitivity
    End Sub

    Public Sub PanTilt(ByVal pan As Integer, ByVal tilt As Integer)
        ' Skips the text update and repaint when nothing changed; since both fields start at 0, an
        ' initial call with 0, 0 does nothing.
        If panvalue <> pan OrElse tiltvalue <> tilt Then
            panvalue = pan
            tiltvalue = tilt

            panlabel.Text = CStr(pan)
            tiltlabel.Text = CStr(tilt)

            panleftlabel.Refresh()
            panrightlabel.Refresh()
            tiltuplabel.Refresh()
            tiltdownlabel.Refresh()

            mainlabel.Refresh()
        End If
    End Sub

    Public Sub Zoom(ByVal zoom As Integer)
        If zoomvalue <> zoom Then
            zoomvalue = zoom

            zoomlabel.Text = CStr(zoom)

            zoominlabel.Refresh()
            zoomoutlabel.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Nothing greys out every button; otherwise the array needs at least MAXBUTTONS entries,
    ''' indexed from 0.
    ''' </summary>
    Public Sub EnableButtons(ByVal buttons() As Boolean)
        Dim buttonindex As Integer

        For buttonindex = 0 To MAXBUTTONS - 1
            If buttons Is Nothing Then
                buttonlabels(buttonindex).ForeColor = Skin.KNOWNCOLORS.SKINFACEDARKERCOLOR
            Else
                buttonlabels(buttonindex).ForeColor = If(buttons(buttonindex), Skin.KNOWNCOLORS.SKINTEXTCOLOR, Skin.KNOWNCOLORS.SKINFACEDARKERCOLOR)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Button numbers are 1-based (1 to 20). The fore colour is reset to the text colour on every
    ''' call, regardless of the last EnableButtons state.
    ''' </summary>
    Public Sub Button(ByVal button As Integer, ByVal pressed As Boolean)
        buttonlabels(button - 1).BackColor = If(pressed, Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN, Skin.KNOWNCOLORS.SKINFACEDARKERCOLOR)
        buttonlabels(button - 1).ForeColor = Skin.KNOWNCOLORS.SKINTEXTCOLOR
    End Sub

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)

        ' With mainlabel width 101, w is 50, so two 50-pixel bars plus a 1-pixel gap span the same
        ' 101 pixels and the separator sits at offset 50.
        Dim w As Integer = CInt((mainlabel.Width - 1) / 2)
        Dim h As Integer = CInt((mainlabel.Height - 1) / 2)

        vseparatorlabel.Left = mainlabel.Left + w
        vseparatorlabel.Width = 1
        hseparatorlabel.Top = mainlabel.Top + h
        hseparatorlabel.Height = 1

        panleftlabel.Top = mainlabel.Top + mainlabel.Height + 1
        panleftlabel.Width = w
        panrightlabel.Left = panleftlabel.Left + panleftlabel.Width + 1
        panrightlabel.Top = panleftlabel.Top
        panrightlabel.Width = panleftlabel.Width

        tiltuplabel.Left = mainlabel.Left + mainlabel.Width + 1
        tiltuplabel.Height = h
        tiltdownlabel.Left = tiltuplabel.Left
        tiltdownlabel.Top = tiltuplabel.Top + tiltuplabel.Height + 1
        tiltdownlabel.Height = tiltuplabel.Height

        zoominlabel.Height = tiltuplabel.Height
        zoomoutlabel.Top = zoominlabel.Top + zoominlabel.Height + 1
        zoomoutlabel.Height = zoominlabel.Height

        ' Brushes are built after layout because each gradient is sized to the final label
        ' rectangle.
        loadcustomgraphics()
    End Sub

    Protected Overrides Sub OnHandleDestroyed(e As EventArgs)
        disposecustomgraphics()
        MyBase.OnHandleDestroyed(e)
    End Sub

    Private Sub collectbuttons()
        buttonlabels = New Label() {buttonlabel1, buttonlabel2, buttonlabel3, buttonlabel4, buttonlabel5, buttonlabel6, buttonlabel7, buttonlabel8, buttonlabel9, buttonlabel10,
                                    buttonlabel11, buttonlabel12, buttonlabel13, buttonlabel14, buttonlabel15, buttonlabel16, buttonlabel17, buttonlabel18, buttonlabel19, buttonlabel20}
    End Sub

    Private Sub loadcustomgraphics()
        Dim c2 As Color = Color.FromArgb(10, 63, 98)
        Dim rect As RectangleF

        rect = New RectangleF(0, 0, panleftlabel.Width, panleftlabel.Height)
        ' Each pair uses opposite colour order, so mirrored bars (left and right, up and down, in
        ' and out) shade symmetrically; an angle of 90 makes the gradient vertical.
        brush1 = New LinearGradientBrush(rect, Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN, c2, 0.0F)
        brush2 = New LinearGradientBrush(rect, c2, Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN, 0.0F)

        rect = New RectangleF(0, 0, tiltuplabel.Width, tiltuplabel.Height)
        brush3 = New LinearGradientBrush(rect, Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN, c2, 90.0F)
        brush4 = New LinearGradientBrush(rect, c2, Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN, 90.0F)

        rect = New RectangleF(0, 0, zoominlabel.Width, zoominlabel.Height)
        brush5 = New LinearGradientBrush(rect, Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN, c2, 90.0F)
        brush6 = New LinearGradientBrush(rect, c2, Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN, 90.0F)

        fillbrush = New SolidBrush(Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN)

        brushesloaded = True
    End Sub

    Private Sub disposecustomgraphics()
        If brushesloaded Then
            brush1.Dispose()
            brush2.Dispose()
            brush3.Dispose()
            brush4.Dispose()
            brush5.Dispose()
            brush6.Dispose()
            fillbrush.Dispose()
            brushesloaded = False
        End If
    End Sub

    Private Sub panleftlabel_Paint(sender As Object, e As PaintEventArgs) Handles panleftlabel.Paint
        ' Pan -2 with drawstep 10 and width 50 gives x = 30: the dark fill covers 0 to 30, leaving
        ' the 20 pixels nearest the centre lit, so the bar grows leftward.
        If panvalue < 0 Then
            Dim x As Integer = panleftlabel.Width - CInt(Abs(panvalue) * drawstep)
            e.Graphics.FillRectangle(brush1, 0, 0, panleftlabel.Width, panleftlabel.Height)
            e.Graphics.FillRectangle(Skin.skinfacedarkerbrush, 0, 0, x, panleftlabel.Height)
        End If
    End Sub

    Private Sub panrightlabel_Paint(sender As Object, e As PaintEventArgs) Handles panrightlabel.Paint
        If panvalue > 0 Then
            ' Pan 2 gives x = 20: pixels 0 to 20 stay lit and the rest is darkened, so the bar
            ' grows rightward from the centre.
            Dim x As Integer = CInt(panvalue * drawstep)
            e.Graphics.FillRectangle(brush2, 0, 0, panrightlabel.Width, panrightlabel.Height)
            e.Graphics.FillRectangle(Skin.skinfacedarkerbrush, x, 0, panrightlabel.Width - x, panrightlabel.Height)
        End If
    End Sub

    Private Sub tiltuplabel_Paint(sender As Object, e As PaintEventArgs) Handles tiltuplabel.Paint
        If tiltvalue > 0 Then
            ' Positive tilt lights the bottom part and darkens the top, so the bar grows upward
            ' from the centre.
            Dim y As Integer = tiltuplabel.Height - CInt(tiltvalue * drawstep)
            e.Graphics.FillRectangle(brush3, 0, 0, tiltuplabel.Width, tiltuplabel.Height)
            e.Graphics.FillRectangle(Skin.skinfacedarkerbrush, 0, 0, tiltuplabel.Width, y)
        End If
    End Sub

    Private Sub tiltdownlabel_Paint(sender As Object, e As PaintEventArgs) Handles tiltdownlabel.Paint
        If tiltvalue < 0 Then
            ' Negative tilt makes y positive, so the top y pixels stay lit and the bar grows
            ' downward.
            Dim y As Integer = -CInt(tiltvalue * drawstep)
            e.Graphics.FillRectangle(brush4, 0, 0, tiltdownlabel.Width, tiltdownlabel.Height)
            e.Graphics.FillRectangle(Skin.skinfacedarkerbrush, 0, y, tiltdownlabel.Width, tiltdownlabel.Height - y)
        End If
    End Sub

    Private Sub zoominlabel_Paint(sender As Object, e As PaintEventArgs) Handles zoominlabel.Paint
        If zoomvalue > 0 Then
            ' Zoom bars use the same drawstep as the pan bars, which is derived from the pan label
            ' width.
            Dim y As Integer = zoominlabel.Height - CInt(zoomvalue * drawstep)
            e.Graphics.FillRectangle(brush5, 0, 0, zoominlabel.Width, zoominlabel.Height)
            e.Graphics.FillRectangle(Skin.skinfacedarkerbrush, 0, 0, zoominlabel.Width, y)
        End If
    End Sub

    Private Sub zoomoutlabel_Paint(sender As Object, e As PaintEventArgs) Handles zoomoutlabel.Paint
        If zoomvalue < 0 Then
            Dim y As Integer = -CInt(zoomvalue * drawstep)
            e.Graphics.FillRectangle(brush6, 0, 0, zoomoutlabel.Width, zoomoutlabel.Height)
            e.Graphics.FillRectangle(Skin.skinfacedarkerbrush, 0, y, zoomoutlabel.Width, zoomoutlabel.Height - y)
        End If
    End Sub

    Private Sub mainlabel_Paint(sender As Object, e As PaintEventArgs) Handles mainlabel.Paint
        ' Skips drawing until loadcustomgraphics has created the brush.
        If fillbrush IsNot Nothing Then
            ' The value plus sensitivity picks a cell, and half a step minus 4.5 centres the
            ' 9-pixel dot in it. Pan 0, sensitivity 5 and step 10 give 50 + 5 - 4.5 = 50.5, which
            ' CInt rounds to even as 50.
            Dim x As Integer = CInt(((panvalue + drawsensitivity) * drawareastep) + (drawareastep / 2) - 4.5)
            ' Tilt is inverted so positive values rise: tilt 5 maps to cell 0 at the top, giving y
            ' = 0.5, which rounds to 0.
            Dim y As Integer = CInt(((-(tiltvalue - drawsensitivity)) * drawareastep) + (drawareastep / 2) - 4.5)
            Dim width As Integer = 9
            Dim height As Integer = 9

            e.Graphics.SmoothingMode = SmoothingMode.HighQuality

            e.Graphics.FillEllipse(fillbrush, x, y, width, height)

        End If
    End Sub


End Class
