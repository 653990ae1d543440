''' <summary>
''' A panel of the fixed dialog layouts. RoundedCorners rounds its top corners (1), its bottom
''' corners (2) or all four (3) into the parent's colour. The Design* values belong to the layout
''' designer; the panel only keeps them.
''' </summary>
Public Class CoreFixPanel
    Inherits Panel

    Public Enum ROUNDMODE
        TOP = 1
        BOTTOM = 2
    End Enum

    Public Enum coreFixRoundedCorners
        TopLeft = 1
        TopRight = 2
    End Enum

    Private roundedcornersproperty As Integer

    Public Property DesignCollapsed As Boolean
    Public Property DesignColumn As Integer
    Public Property DesignColumnCount As Integer
    Public Property DesignRow As Integer
    Public Property DesignRowCount As Integer
    Public Property DesignIndex As Integer
    Public Property DesignStartOffset As Size
    Public Property DesignEndOffset As Size

    Public Sub New()

        ResizeRedraw = True
        DoubleBuffered = True

    End Sub

    Public Property RoundedCorners As Integer
        Get
            Return roundedcornersproperty
        End Get
        Set(value As Integer)
            roundedcornersproperty = value
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)

        MyBase.OnPaint(e)

        If roundedcornersproperty = 0 OrElse Parent Is Nothing Then Exit Sub

        ' Each rounded corner is a wedge between the corner point and its arc, filled in the
        ' parent's colour: 0 top left, 1 top right, 2 bottom right, 3 bottom left.
        Dim d As Integer = CInt(12 * telmevia.Skin.monitordpixfactor)
        Using corners As New Drawing2D.GraphicsPath(), brush As New SolidBrush(Parent.BackColor)
            For i As Integer = 0 To 3
                If (roundedcornersproperty And If(i < 2, ROUNDMODE.TOP, ROUNDMODE.BOTTOM)) = 0 Then Continue For
                Dim x As Integer = If(i = 1 OrElse i = 2, Width, 0)
                Dim y As Integer = If(i >= 2, Height, 0)
                corners.StartFigure()
                corners.AddArc(If(x = 0, 0, x - d), If(y = 0, 0, y - d), d, d, 180 + 90 * i, 90)
                corners.AddLine(x, y, x, y)
                corners.CloseFigure()
            Next
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
            e.Graphics.FillPath(brush, corners)
        End Using

    End Sub

End Class
