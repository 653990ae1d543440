''' <summary>
''' Shows a skin image in the middle of the box, then raises CustomPaint to draw over it. Normal
''' draws it at its size scaled by the monitor DPI, Static at its pixel size, Scale as large as
''' fits with its aspect kept, Stretch over the whole box; ImageRatio divides the area first.
''' </summary>
Public Class SkinImageBox
    Inherits Control

    Public Enum SkinImageMode
        Normal
        [Static]
        Scale
        Stretch
    End Enum

    Public Event CustomPaint(ByVal e As PaintEventArgs)

    Private skinimageproperty As Image
    Private imagemodeproperty As SkinImageMode
    Private imageratioproperty As Single = 1

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Public Property SkinImage As Image
        Get
            Return skinimageproperty
        End Get
        Set(ByVal value As Image)
            skinimageproperty = value
            Invalidate()
        End Set
    End Property

    Public Property ImageMode As SkinImageMode
        Get
            Return imagemodeproperty
        End Get
        Set(ByVal value As SkinImageMode)
            imagemodeproperty = value
            Invalidate()
        End Set
    End Property

    Public Property ImageRatio As Single
        Get
            Return imageratioproperty
        End Get
        Set(ByVal value As Single)
            imageratioproperty = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Paints through a buffer, so that images drawn over each other do not flicker.
    ''' </summary>
    Public Property Buffered As Boolean
        Get
            Return GetStyle(ControlStyles.OptimizedDoubleBuffer)
        End Get
        Set(ByVal value As Boolean)
            SetStyle(ControlStyles.OptimizedDoubleBuffer, value)
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If skinimageproperty IsNot Nothing Then
            Dim zoom As Single
            Select Case imagemodeproperty
                Case SkinImageMode.Normal : zoom = telmevia.Skin.monitordpixfactor
                Case SkinImageMode.Static : zoom = 1
                Case SkinImageMode.Scale : zoom = 0
                Case SkinImageMode.Stretch : zoom = -1
            End Select
            e.Graphics.DrawImage(skinimageproperty, icImageBox.getimagerectangle(skinimageproperty, ClientSize, imageratioproperty, zoom))
        End If
        RaiseEvent CustomPaint(e)
    End Sub

End Class
