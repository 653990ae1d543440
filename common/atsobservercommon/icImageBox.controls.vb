''' <summary>
''' Shows an image in the middle of the box, in the part of it that ImageRatio leaves (a ratio of
''' 2 leaves half the width and height): Normal at its own size, Fit as large as fits with its
''' aspect kept.
''' </summary>
Public Class icImageBox
    Inherits Control

    Public Enum ImageModeEnum
        Normal
        Fit
    End Enum

    Private imageproperty As Image
    Private imagemodeproperty As ImageModeEnum
    Private imageratioproperty As Single = 1

    Public Sub New()
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Public Property Image As Image
        Get
            Return imageproperty
        End Get
        Set(ByVal value As Image)
            imageproperty = value
            Invalidate()
        End Set
    End Property

    Public Property ImageMode As ImageModeEnum
        Get
            Return imagemodeproperty
        End Get
        Set(ByVal value As ImageModeEnum)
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

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If imageproperty Is Nothing Then Exit Sub
        e.Graphics.DrawImage(imageproperty, getimagerectangle(imageproperty, ClientSize, imageratioproperty, If(imagemodeproperty = ImageModeEnum.Fit, 0, 1)))
    End Sub

    ''' <summary>
    ''' The place of the image, centred in the area divided by ratio: zoom times its size, or with
    ''' zoom 0 as large as fits with its aspect kept, or with zoom -1 the whole divided area.
    ''' </summary>
    Friend Shared Function getimagerectangle(ByVal image As Image, ByVal area As Size, ByVal ratio As Single, ByVal zoom As Single) As Rectangle
        Dim width As Single = area.Width / ratio, height As Single = area.Height / ratio
        If zoom >= 0 Then
            If zoom = 0 Then zoom = Math.Min(width / image.Width, height / image.Height)
            width = image.Width * zoom
            height = image.Height * zoom
        End If
        Return New Rectangle(CInt((area.Width - width) / 2), CInt((area.Height - height) / 2), CInt(width), CInt(height))
    End Function

End Class
