' Renders a button from up to three images shown in IcImageBox1: normal, hover and pressed. Two
' flags track whether the pointer is inside and whether the left button is held, and the mouse
' handlers choose the image from them. Click is raised only when the left button is released while
' the pointer is still inside. An image left as Nothing is never shown; the box keeps whatever
' image it had.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
<DefaultEvent("Click")> Partial Public Class ucImageButton

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Shadows hides the inherited Click, so handlers only get this release-inside event, which
    ''' DefaultEvent also points at.
    ''' </summary>
    Public Shadows Event Click(ByVal sender As Object, ByVal e As EventArgs)

    Private normalimageproperty As Image
    Private hoverimageproperty As Image
    Private pressedimageproperty As Image

    Private statusmousein As Boolean
    Private statusmousedown As Boolean


    Public Property NormalImage() As Image
        Get
            Return normalimageproperty
        End Get
        Set(ByVal Value As Image)
            normalimageproperty = Value
            IcImageBox1.Image = normalimageproperty
            ' Only the normal image resizes the control to the image box; setting the hover or
            ' pressed image neither resizes nor repaints.
            Me.Size = IcImageBox1.Size
        End Set
    End Property

    Public Property HoverImage() As Image
        Get
            Return hoverimageproperty
        End Get
        Set(ByVal Value As Image)
            hoverimageproperty = Value
        End Set
    End Property

    Public Property PressedImage() As Image
        Get
            Return pressedimageproperty
        End Get
        Set(ByVal Value As Image)
            pressedimageproperty = Value
        End Set
    End Property

    Private Sub IcImageBox1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles IcImageBox1.MouseEnter
        statusmousein = True
        ' While the left button is held, entering or leaving only records the position, so the
        ' pressed image stays.
        If statusmousedown = True Then Exit Sub
        If hoverimageproperty IsNot Nothing Then
            IcImageBox1.Image = hoverimageproperty
        End If
    End Sub

    Private Sub IcImageBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles IcImageBox1.MouseLeave
        statusmousein = False
        If statusmousedown = True Then Exit Sub
        If normalimageproperty IsNot Nothing Then
            IcImageBox1.Image = normalimageproperty
        End If
    End Sub

    Private Sub IcImageBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IcImageBox1.MouseDown
        ' Right and middle presses change nothing.
        If Not (e.Button = Windows.Forms.MouseButtons.Left) Then Exit Sub
        statusmousedown = True
        If pressedimageproperty IsNot Nothing Then
            IcImageBox1.Image = pressedimageproperty
        End If
    End Sub

    Private Sub IcImageBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IcImageBox1.MouseUp
        If Not (e.Button = Windows.Forms.MouseButtons.Left) Then Exit Sub
        statusmousedown = False
        ' Pressing inside, dragging out and releasing restores the normal image with no Click;
        ' dragging back in before releasing shows hover and raises Click.
        If statusmousein = True Then
            If hoverimageproperty IsNot Nothing Then
                IcImageBox1.Image = hoverimageproperty
            End If
            RaiseEvent Click(Me, New System.EventArgs())
        Else
            If normalimageproperty IsNot Nothing Then
                IcImageBox1.Image = normalimageproperty
            End If
        End If
    End Sub

End Class
