' Implements a user control that draws a horizontal bar chart, one row per integer label paired
' with a long value. LoadChart stores both arrays, caches the largest value for scaling, sorts
' them and sizes the control to fit every row. Sort keeps the two arrays paired by reordering them
' together. OnPaint draws each row as a label, a gradient bar scaled against the cached maximum,
' and the value shown in gigabytes.
Imports telmevia.Skin

Public Class BarChartControl
    Inherits telmevia.SkinUserControl

    Public Enum SORTTYPE
        XVALUES
        YVALUES
    End Enum

    Private Const BARTOTALHEIGHT As Integer = 20
    Private Const BARCOLORHEIGHT As Integer = 12
    Private Const BARSPACER As Integer = 12
    Private Const BARTEXTINDENT As Integer = 40
    Private Const BARSIZEINDENT As Integer = 120

    ''' <summary>
    ''' The label and value arrays are parallel: index i of each describes the same row, and every
    ''' sort must preserve that pairing.
    ''' </summary>
    Private charttitle As String
    Private chartxvalues As Integer()
    Private chartyvalues As Long()
    Private chartymax As Long
    Private chartsort As SORTTYPE

    Public Sub New()
        InitializeComponent()
        userinitialize()
    End Sub

    ''' <summary>
    ''' Example: five values at a DPI factor of 1 give (20 + 12) * 5 = 160 pixels of height. The
    ''' maximum is taken before sorting because sorting does not change it.
    ''' </summary>
    Public Sub LoadChart(xvalues As Integer(), yvalues As Long(), sorttype As SORTTYPE, sortascending As Boolean)
        chartxvalues = xvalues
        chartyvalues = yvalues
        chartymax = getmaximum(yvalues)
        Sort(sorttype, sortascending)

        Dim barfullheight As Integer = BARTOTALHEIGHT * monitordpiyfactor
		Dim barcolorheightpx As Integer = BARCOLORHEIGHT * monitordpiyfactor
		Dim needheight As Integer = (barfullheight + barcolorheightpx) * (xvalues.Length)
		Me.Height = needheight
	End Sub

    ''' <summary>
    ''' Requires the control to have a parent, since the height is copied from it. After this,
    ''' OnPaint draws only the background.
    ''' </summary>
    Public Sub CleanChart()
        chartxvalues = Nothing
        chartyvalues = Nothing
        Me.Height = Me.Parent.Height
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Array.Sort with two arrays sorts the first as keys and moves the second along with it, so
    ''' pairs stay together. Descending order reverses both arrays after an ascending sort. Without
    ''' data, only the sort type is stored.
    ''' </summary>
    Public Sub Sort(type As SORTTYPE, ascending As Boolean)
        chartsort = type
        If chartxvalues IsNot Nothing Then
            If type = SORTTYPE.XVALUES Then
                Array.Sort(Of Integer, Long)(chartxvalues, chartyvalues)
            Else
                Array.Sort(Of Long, Integer)(chartyvalues, chartxvalues)
            End If
            If ascending = False Then
                Array.Reverse(chartxvalues)
                Array.Reverse(chartyvalues)
            End If
        End If
        Me.Refresh()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.FillRectangle(skinfacedarkbrush, ClientRectangle)
        If chartxvalues IsNot Nothing Then
            Dim textformat As New StringFormat()
            textformat.LineAlignment = StringAlignment.Center
            Dim barfullheight As Integer = BARTOTALHEIGHT * monitordpiyfactor
            Dim barcolorheightpx As Integer = BARCOLORHEIGHT * monitordpiyfactor
            Dim barspacerpx As Integer = BARSPACER * monitordpiyfactor
            Dim barlabelindent As Integer = BARTEXTINDENT * monitordpixfactor
            Dim barsizeindentpx As Integer = BARSIZEINDENT * monitordpixfactor
            ' Space left for bars after the label column and the value column. It is clamped to 1
            ' so a narrow control never yields a zero or negative length. Example: width 400 at
            ' factor 1 gives 400 - 40 - 120 = 240.
            Dim barmaxlength As Integer = Me.Width - barlabelindent - barsizeindentpx
            If barmaxlength < 1 Then
                barmaxlength = 1
            End If
            With e.Graphics
                For idx As Integer = 0 To UBound(chartxvalues)
                    ' The row centre is used because the text is drawn with LineAlignment Center.
                    Dim xorigin As Point = New Point(0, (idx * (barfullheight + barspacerpx)) + barfullheight \ 2)
                    textformat.Alignment = StringAlignment.Near

                    .DrawString(chartxvalues(idx), Font, skintextbrush, xorigin, textformat)

                    ' (20 - 12) \ 2 = 4 pixels at factor 1, which centres the coloured strip
                    ' within its row.
                    Dim barrect As Rectangle = New Rectangle(barlabelindent, (idx * (barfullheight + barspacerpx)) + (barfullheight - barcolorheightpx) \ 2, 0, barcolorheightpx)
                    If chartymax = 0 Then
                        barrect.Width = 0
                    Else
						' Example: value 50 against a maximum of 200 with barmaxlength 240 gives a
						' 60-pixel bar. The Double result is rounded when assigned to the Integer
						' width.
						barrect.Width = (chartyvalues(idx) / chartymax) * barmaxlength
                    End If
                    Dim startcolor As Color = KNOWNCOLORS.SKINSELECTCOLORMODERNPRESSED
                    Dim endcolor As Color = KNOWNCOLORS.SKINSELECTCOLORMODERNHIGH
                    ' A LinearGradientBrush cannot be built from a zero-width rectangle, so the
                    ' width is widened for the brush only. It is then restored so the fill keeps
                    ' the true width.
                    barrect.Width += 1
                    Dim b As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(barrect, endcolor, startcolor, Drawing2D.LinearGradientMode.Vertical)
                    barrect.Width -= 1
                    .FillRectangle(b, barrect)
                    b.Dispose()

                    xorigin.X = Me.Width
                    textformat.Alignment = StringAlignment.Far

                    ' Divides bytes by 1024^3 and shows three decimals. Example: 1610612736
                    ' appears as "1.500 GB".
                    .DrawString(Format(chartyvalues(idx) / (1024 * 1024 * 1024), "0.000") & " GB", Font, skintextbrush, xorigin, textformat)
                Next
            End With
            textformat.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' ResizeRedraw repaints the control on resize, so bar lengths follow width changes. Double
    ''' buffering avoids flicker while painting.
    ''' </summary>
    Private Sub userinitialize()
		Me.SetStyle(ControlStyles.UserPaint, True)
		Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
		Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
		Me.SetStyle(ControlStyles.ResizeRedraw, True)
	End Sub

    ''' <summary>
    ''' The result starts at 0, so an empty array gives 0, and OnPaint then draws zero-width bars.
    ''' </summary>
    Private Function getmaximum(data As Long()) As Long
        Dim result As Long
        For i As Integer = 0 To data.Length - 1
            If data(i) > result Then result = data(i)
        Next
        Return result
    End Function
End Class
