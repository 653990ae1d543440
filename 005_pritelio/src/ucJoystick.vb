Imports atsobservercommon
Public Class ucJoystick

    ''' <summary>
    ''' Upper bound for buttonlabels; EnableButtons reads this many entries from its argument, so a
    ''' non-Nothing array passed there needs at least 20 elements.
    ''' </summary>
    Const MAXBUTTONS As Integer = 20

    ''' <summary>
    ''' Set only after loadcustomgraphics has created every brush, so disposecustomgraphics never
    ''' disposes brushes that do not exist yet or were already disposed.
    ''' </summary>
    Dim brushesloaded As Boolean

    Dim brush1 As Drawing2D.LinearGradientBrush
    Dim brush2 As Drawing2D.LinearGradientBrush
    Dim brush3 As Drawing2D.LinearGradientBrush
    Dim brush4 As Drawing2D.LinearGradientBrush
    Dim brush5 As Drawing2D.LinearGradientBrush
    Dim brush6 As Drawing2D.LinearGradientBrush

    Dim fillbrush As SolidBrush

    ''' <summary>
    ''' Largest magnitude expected for pan, tilt and zoom; Label1 is divided into 2 * sensitivity +
    ''' 1 cells per axis.
    ''' </summary>
    Dim drawsensitivity As Integer
    Dim drawareastep As Single
    Dim drawareacenter As Integer
    ''' <summary>
    ''' Pixels per unit of value for the bar labels (Label2..Label7), which each show only one sign
    ''' of a value.
    ''' </summary>
    Dim drawstep As Single

    Dim panvalue, tiltvalue, zoomvalue As Integer
    Dim buttonlabels(MAXBUTTONS - 1) As Label

    ''' <summary>
    ''' Button and EnableButtons index buttonlabels, so the array has to be filled here, before any
    ''' of them is called.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        createcontrolarrays()
    End Sub

    ''' <summary>
    ''' Must run before values arrive, or the step fields stay zero and every bar and the dot
    ''' collapse to the origin. Example: sensitivity 10, Label1.Width 210, Label2.Width 100 gives
    ''' drawareastep 10 and drawstep 10.
    ''' </summary>
    Public Sub Open(ByVal sensitivity As Integer)
        drawsensitivity = sensitivity
        drawareastep = Label1.Width / (2 * sensitivity + 1)
        drawareacenter = Int(Label1.Width / 2)
        drawstep = Label2.Width / sensitivity
    End Sub

    Public Sub PanTilt(ByVal pan As Integer, ByVal tilt As Integer)

        ' Skipping unchanged values avoids repainting five labels; because the fields start at 0,
        ' a first call of PanTilt(0, 0) changes nothing.
        If panvalue = pan And tiltvalue = tilt Then Exit Sub

        panvalue = pan
        tiltvalue = tilt

        Me.Label33.Text = pan
        Me.Label32.Text = tilt

        ' Both halves of each axis are refreshed, so the side whose paint handler exits early is
        ' redrawn without its old bar.
        Me.Label2.Refresh()
        Me.Label4.Refresh()
        Me.Label3.Refresh()
        Me.Label5.Refresh()
        Me.Label1.Refresh()

    End Sub

    Public Sub Zoom(ByVal zoom As Integer)

        If zoomvalue = zoom Then Exit Sub

        zoomvalue = zoom
        Me.Label35.Text = zoom
        Me.Label6.Refresh()
        Me.Label7.Refresh()

    End Sub

    Public Sub EnableButtons(ByVal buttons() As Boolean)
        For idx As Integer = 0 To MAXBUTTONS - 1
            ' Nothing greys out all buttons.
            If buttons Is Nothing Then
                buttonlabels(idx).ForeColor = Color.Gray
            Else
                buttonlabels(idx).ForeColor = IIf(buttons(idx), Color.White, Color.Gray)
            End If
        Next
    End Sub

    Public Sub Button(ByVal button As Integer, ByVal pressed As Boolean)
        ' Button numbers are 1-based, so valid values run from 1 to MAXBUTTONS.
        buttonlabels(button - 1).BackColor = IIf(pressed, Color.SteelBlue, Color.Gray)
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        MyBase.OnHandleCreated(e)

        ' Assigning the floating-point quotient to Integer rounds it; a 211-pixel-wide Label1
        ' gives w2 = 105, its centre column.
        Dim w2 As Integer = (Label1.Width - 1) / 2
        Dim h2 As Integer = (Label1.Height - 1) / 2

        ' Label9 and Label8 become 1-pixel lines through Label1's centre, forming the crosshair.
        Label9.Left = Label1.Left + w2
        Label9.Width = 1
        Label8.Top = Label1.Top + h2
        Label8.Height = 1

        ' Label2 and Label4 sit under Label1, each half its width with a 1-pixel gap; Label3 and
        ' Label5 stack to its right the same way.
        Label2.Top = Label1.Top + Label1.Height + 1
        Label2.Width = w2
        Label4.Left = Label2.Left + Label2.Width + 1
        Label4.Top = Label2.Top
        Label4.Width = Label2.Width

        Label3.Left = Label1.Left + Label1.Width + 1
        Label3.Height = h2
        Label5.Left = Label3.Left
        Label5.Top = Label3.Top + Label3.Height + 1
        Label5.Height = Label3.Height

        Label6.Height = Label3.Height
        Label7.Top = Label6.Top + Label6.Height + 1
        Label7.Height = Label6.Height

        ' create custom graphics
        loadcustomgraphics()

    End Sub

    Protected Overrides Sub OnHandleDestroyed(ByVal e As System.EventArgs)
        ' Brushes are released before the base handler runs; brushesloaded makes a second call
        ' harmless.
        disposecustomgraphics()
        MyBase.OnHandleDestroyed(e)
    End Sub

    Private Sub loadcustomgraphics()

        Dim rect As RectangleF

        rect = New RectangleF(0, 0, Label2.Width, Label2.Height)
        ' Angle 0 runs the gradient horizontally for the pan bars; 90 below runs it vertically for
        ' tilt and zoom.
        brush1 = New Drawing2D.LinearGradientBrush(rect, Color.SteelBlue, Color.FromArgb(31, 50, 65), 0)
        brush2 = New Drawing2D.LinearGradientBrush(rect, Color.FromArgb(31, 50, 65), Color.SteelBlue, 0)

        rect = New RectangleF(0, 0, Label3.Width, Label3.Height)
        brush3 = New Drawing2D.LinearGradientBrush(rect, Color.SteelBlue, Color.FromArgb(31, 50, 65), 90)
        brush4 = New Drawing2D.LinearGradientBrush(rect, Color.FromArgb(31, 50, 65), Color.SteelBlue, 90)

        rect = New RectangleF(0, 0, Label6.Width, Label6.Height)
        brush5 = New Drawing2D.LinearGradientBrush(rect, Color.SteelBlue, Color.FromArgb(31, 50, 65), 90)
        brush6 = New Drawing2D.LinearGradientBrush(rect, Color.FromArgb(31, 50, 65), Color.SteelBlue, 90)

        fillbrush = New SolidBrush(Color.SteelBlue)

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

    Private Sub Label2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label2.Paint

        If panvalue >= 0 Then Exit Sub

        ' Negative pan grows from the right edge leftwards: pan -5 with drawstep 10 on a 100-pixel
        ' label gives x = 50, so black covers 0..50 and the gradient shows from 50 to the edge.
        Dim x As Integer = Label2.Width - Math.Abs(panvalue) * drawstep

        e.Graphics.FillRectangle(brush1, 0, 0, Label2.Width, Label2.Height)
        e.Graphics.FillRectangle(Brushes.Black, 0, 0, x, Label2.Height)

    End Sub

    Private Sub Label4_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label4.Paint

        If panvalue <= 0 Then Exit Sub

        ' Positive pan grows from the left edge; black covers everything from x rightwards.
        Dim x As Integer = panvalue * drawstep

        e.Graphics.FillRectangle(brush2, 0, 0, Label4.Width, Label4.Height)
        e.Graphics.FillRectangle(Brushes.Black, x, 0, Label4.Width - x, Label4.Height)

    End Sub

    Private Sub Label3_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label3.Paint

        If tiltvalue <= 0 Then Exit Sub

        ' Positive tilt grows upward from the bottom, so black covers the top y pixels.
        Dim y As Integer = Label3.Height - tiltvalue * drawstep

        e.Graphics.FillRectangle(brush3, 0, 0, Label3.Width, Label3.Height)
        e.Graphics.FillRectangle(Brushes.Black, 0, 0, Label3.Width, y)

    End Sub

    Private Sub Label5_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label5.Paint

        If tiltvalue >= 0 Then Exit Sub

        ' Negative tilt grows downward from the top of Label5.
        Dim y As Integer = Math.Abs(tiltvalue) * drawstep

        e.Graphics.FillRectangle(brush4, 0, 0, Label5.Width, Label5.Height)
        e.Graphics.FillRectangle(Brushes.Black, 0, y, Label5.Width, Label5.Height - y)

    End Sub

    Private Sub Label6_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label6.Paint

        If zoomvalue <= 0 Then Exit Sub

        ' Zoom uses the same drawstep as pan and tilt, growing up in Label6 for positive values.
        Dim y As Integer = Label6.Height - zoomvalue * drawstep

        e.Graphics.FillRectangle(brush5, 0, 0, Label6.Width, Label6.Height)
        e.Graphics.FillRectangle(Brushes.Black, 0, 0, Label6.Width, y)

    End Sub

    Private Sub Label7_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label7.Paint

        If zoomvalue >= 0 Then Exit Sub

        Dim y As Integer = Math.Abs(zoomvalue) * drawstep

        e.Graphics.FillRectangle(brush6, 0, 0, Label7.Width, Label7.Height)
        e.Graphics.FillRectangle(Brushes.Black, 0, y, Label7.Width, Label7.Height - y)

    End Sub

    Private Sub Label1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label1.Paint

        ' Paint can arrive before OnHandleCreated has built the brushes; without this check the
        ' fill would use a missing brush.
        If fillbrush Is Nothing Then Exit Sub

        ' Each value maps to a cell; half a cell centres the point and 4.5 centres the 9-pixel
        ' dot. Pan 0, sensitivity 10, step 10 gives 100.5, rounded to 100.
        Dim x As Integer = (panvalue + drawsensitivity) * drawareastep + drawareastep / 2 - 4.5
        ' Tilt is inverted so positive values go up: tilt equal to sensitivity gives 0.5, rounded
        ' to 0, the top row.
        Dim y As Integer = (-(tiltvalue - drawsensitivity)) * drawareastep + drawareastep / 2 - 4.5
        Dim w As Integer = 9
        Dim h As Integer = 9

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        e.Graphics.FillEllipse(fillbrush, x, y, w, h)

    End Sub

    Private Sub createcontrolarrays()

        ' The prefix string is passed along with the target array and this control.
        galvefen.GetControlArray(Me, buttonlabels, "buttonlabel")

    End Sub

End Class
