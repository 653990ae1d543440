Imports telmevia

''' <summary>
''' Horizontal bar chart: one row per x value, with its label at left, a bar scaled to the largest y
''' value, and the y value in gigabytes at right.
''' </summary>
Public Class ucBarChart

    Private drawbasewidth As Integer
    Private drawbaseheight As Integer
    Private drawbarheight As Integer
    Private drawbarspacer As Integer
    Private drawtextwidth1 As Integer
    Private drawtextwidth2 As Integer
    Private drawmaxbarwidth As Integer

#Region "Data Variables"
    Dim charttitle As String
    ''' <summary>
    ''' The x and y arrays are parallel, index for index, and are the caller's arrays, so sorting
    ''' reorders them for the caller.
    ''' </summary>
    Dim chartxvalues() As Integer 'This variable holds our X-Axis values
    Dim chartyvalues() As Long 'This variable holds our Y-Axis values
    Dim chartymax As Long 'This value holds our maximum Y-Value
    Dim chartsort As ChartSortEnum
#End Region

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.userinitialize()
    End Sub

#Region "Chart Control Functions"

    Public Enum ChartSortEnum
        XVALUES
        YVALUES
    End Enum

    Public Sub LoadChart(ByVal xvalues() As Integer, ByVal yvalues() As Long, ByVal sorttype As ChartSortEnum, ByVal sortascending As Boolean)
        'This routine loads our chart for the first time
        Me.chartxvalues = xvalues
        Me.chartyvalues = yvalues
        Me.chartymax = getmaximum(yvalues) 'get the maximum value for our y-values
        Me.Sort(sorttype, sortascending) 'do our initial sort

        'now check if we need to expand the height
        Dim reqheight As Integer = drawbarspacer + (drawbarheight + drawbarspacer) * xvalues.Length
        ' With spacer 4 and bar 16, 25 values need 4 + 20*25 = 504 pixels. The height only grows
        ' here; CleanChart restores it.
        If (reqheight > Me.drawbaseheight) Then Me.Height = reqheight
    End Sub

    Public Sub CleanChart()
        'this routine removes the chart from the control
        Me.chartxvalues = Nothing
        Me.chartyvalues = Nothing
        Me.Height = Me.drawbaseheight
        Me.Refresh()
    End Sub

    Public Sub Sort(ByVal type As ChartSortEnum, ByVal ascending As Boolean)
        Me.chartsort = type

        If (Me.chartxvalues IsNot Nothing) Then
            ' Keys and items are sorted together so pairs stay aligned; descending reverses both
            ' after an ascending sort.
            If (type = ChartSortEnum.XVALUES) Then
                Array.Sort(Me.chartxvalues, Me.chartyvalues)
            Else
                Array.Sort(Me.chartyvalues, Me.chartxvalues)
            End If
            If ascending = False Then
                Array.Reverse(Me.chartxvalues)
                Array.Reverse(Me.chartyvalues)
            End If
        End If

        Me.Refresh()
    End Sub

#End Region

    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        MyBase.OnHandleCreated(e)

        Me.drawbasewidth = Me.Width

        Me.drawbaseheight = Me.Height
        ' Bars are 4/101 and spacers 1/101 of the first height, so 20 bars fit exactly: at 404
        ' pixels, 4 + 20*20 = 404.
        Me.drawbarheight = 4 * Me.Height / 101
        Me.drawbarspacer = Me.Height / 101 '4

        Me.drawtextwidth1 = 28 * mMaster.monitordpixfactor
        Me.drawtextwidth2 = 64 * mMaster.monitordpixfactor
        Me.drawmaxbarwidth = 264 * mMaster.monitordpixfactor

    End Sub
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim sf1 As New StringFormat
        Dim sf2 As New StringFormat
        MyBase.OnPaint(e)
        'Exit function if we have no data
        If Me.chartxvalues Is Nothing Then
            sf1.Dispose()
            sf2.Dispose()
            Exit Sub
        End If
        'Basic Setup
        sf1.Alignment = StringAlignment.Center
        sf1.LineAlignment = StringAlignment.Center
        sf2.Alignment = StringAlignment.Far
        sf2.LineAlignment = StringAlignment.Center

        'Now loop thru our data to build our bars
        Dim rectangle As New RectangleF


        With e.Graphics
            For i As Integer = 0 To UBound(Me.chartxvalues)
                'First draw our left column text
                rectangle.X = Me.drawbarspacer
                ' Row top with spacer 4 and bar 16: i = 2 gives 12 + 32 = 44.
                rectangle.Y = Me.drawbarspacer * (i + 1) + Me.drawbarheight * i
                rectangle.Width = Me.drawtextwidth1
                rectangle.Height = Me.drawbarheight
                .DrawString(Me.chartxvalues(i), Me.Font, System.Drawing.Brushes.WhiteSmoke, rectangle, sf1)

                'Draw the "background" around the bar
                rectangle.X = Me.drawbarspacer + Me.drawtextwidth1
                rectangle.Width = Me.drawmaxbarwidth
                Dim bgColor2 As Color = Color.FromArgb(48, 48, 48)
                Dim bgColor1 As Color = Color.FromArgb(32, 32, 32)
                Dim bgBrush As New Drawing2D.LinearGradientBrush(rectangle, bgColor1, bgColor2, Drawing2D.LinearGradientMode.Vertical)
                .FillRectangle(bgBrush, rectangle)
                bgBrush.Dispose()
                'Draw the bar on top of the background
                bgColor2 = Color.SteelBlue
                bgColor1 = mMaster.METALCOLORS.SILVERMETAL

                If Me.chartymax = 0 Then
                    rectangle.Width = 0
                Else
                    ' Floating division: 5 GB of a 10 GB maximum over 264 pixels gives 132.
                    rectangle.Width = Me.chartyvalues(i) / Me.chartymax * Me.drawmaxbarwidth
                End If
                ' Widened only to create the brush, since a gradient brush rejects a zero-width
                ' rectangle; restored before filling.
                rectangle.Width += 1
                bgBrush = New Drawing2D.LinearGradientBrush(rectangle, bgColor1, bgColor2, Drawing2D.LinearGradientMode.Vertical)
                rectangle.Width -= 1
                .FillRectangle(bgBrush, rectangle)
                bgBrush.Dispose()

                'Next draw our right column text
                rectangle.X = Me.drawbasewidth - Me.drawtextwidth2
                rectangle.Width = Me.drawtextwidth2

                ' 1073741824 is 1024^3 bytes: 1610612736 shows 1.500.
                .DrawString(Format(Me.chartyvalues(i) / 1073741824, "0.000"), Me.Font, System.Drawing.Brushes.WhiteSmoke, rectangle, sf2)
            Next i

        End With

        sf1.Dispose()
        sf2.Dispose()
    End Sub

    Private Sub userinitialize()
        MyBase.DoubleBuffered = True
    End Sub

    ''' <summary>
    ''' Starts from 0: an empty or non-positive array gives 0, which OnPaint draws as zero-width
    ''' bars.
    ''' </summary>
    Private Function getmaximum(ByVal data() As Long) As Long
        Dim value As Long
        For t As Integer = 0 To UBound(data)
            If (data(t) > value) Then value = data(t)
        Next t
        Return value
    End Function

End Class
