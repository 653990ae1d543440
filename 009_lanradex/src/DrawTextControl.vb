''' <summary>
''' A line of text drawn over the video, in a font that follows the control's height; with
''' ConformWidth the control's width follows the text. The text keeps its colour while disabled.
''' </summary>
Public Class DrawTextControl
    Inherits Control

    Private conformwidthproperty As Boolean
    Private textalignproperty As ContentAlignment = ContentAlignment.MiddleLeft

    Public Sub New()
        ' The control paints itself, and ResizeRedraw repaints on resize because the font size
        ' follows Height.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
    End Sub

    Public Property ConformWidth As Boolean
        Get
            Return conformwidthproperty
        End Get
        Set(ByVal value As Boolean)
            conformwidthproperty = value
            ' Turning ConformWidth on resizes the control at once.
            conform()
        End Set
    End Property

    Public Property TextAlign As ContentAlignment
        Get
            Return textalignproperty
        End Get
        Set(ByVal value As ContentAlignment)
            textalignproperty = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        ' The width is fitted before the repaint, so the new text is drawn at its new width.
        conform()
        Invalidate()
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        ' A height change alters the font and so the measured width. The width set inside conform
        ' measures the same at this height, so it settles.
        conform()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        MyBase.OnPaint(e)

        ' ContentAlignment holds a row of three bits per line: 1, 2, 4 top, 16, 32, 64 middle and
        ' 256, 512, 1024 bottom.
        Dim row As Integer = If(textalignproperty >= 256, 2, If(textalignproperty >= 16, 1, 0))
        ' For example, MiddleCenter is 32: row 1, 32 >> 4 = 2, and 2 \ 2 = 1 is Center.
        ' BottomRight is 1024: row 2, 1024 >> 8 = 4, so Far. TopLeft is 1, giving Near.
        Dim column As Integer = CInt(textalignproperty) >> (4 * row)

        Using textfont As Font = createfont(), brush As New SolidBrush(ForeColor), format As New StringFormat(StringFormatFlags.NoWrap)
            format.Alignment = CType(column \ 2, StringAlignment)
            format.LineAlignment = CType(row, StringAlignment)
            e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            e.Graphics.DrawString(Text, textfont, brush, ClientRectangle, format)
        End Using

    End Sub

    Private Function createfont() As Font
        ' A height of 30 gives an 18-pixel bold font, and the size never drops below 1 pixel.
        Return New Font(Font.FontFamily, Math.Max(1, Height * 0.6F), FontStyle.Bold, GraphicsUnit.Pixel)
    End Function

    Private Sub conform()
        If Not conformwidthproperty Then Exit Sub
        Using textfont As Font = createfont(), g As Graphics = CreateGraphics()
            ' Four pixels are added to the measured text width as a margin.
            Width = CInt(g.MeasureString(Text, textfont).Width) + 4
        End Using
    End Sub

End Class
