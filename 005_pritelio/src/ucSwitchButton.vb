''' <summary>
''' Shows one of two images in a clickable box and flips a status between 1 and 2 on each click,
''' starting at 1. A click, or ForceClick, which calls the same handler, toggles the status, shows
''' the matching image and raises a shadowing Click event carrying the new status. Setting either
''' image property refreshes the display. If the image for the current status is Nothing, the box
''' keeps whatever it showed before.
''' </summary>
Public Class ucSwitchButton

    Public Shadows Event Click(ByVal status As Integer)

    Private image1property As Image
    Private image2property As Image
    Private statusproperty As Integer = 1

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property Image1() As Image
        Get
            Return image1property
        End Get
        Set(ByVal value As Image)
            image1property = value
            updateimage()
        End Set
    End Property

    Public Property Image2() As Image
        Get
            Return image2property
        End Get
        Set(ByVal value As Image)
            image2property = value
            updateimage()
        End Set
    End Property

    Public ReadOnly Property Status() As Integer
        Get
            Return statusproperty
        End Get
    End Property

    Public Sub ForceClick()
        IcImageBox1_Click(IcImageBox1, New System.EventArgs)
    End Sub

    Private Sub updateimage()
        Select Case statusproperty
            Case 1
                ' Show image 1
                If image1property IsNot Nothing Then
                    IcImageBox1.Image = image1property
                End If
            Case 2
                ' Show image 2
                If image2property IsNot Nothing Then
                    IcImageBox1.Image = image2property
                End If
        End Select
    End Sub

    Private Sub IcImageBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IcImageBox1.Click
        If statusproperty = 1 Then
            statusproperty = 2
        Else
            statusproperty = 1
        End If
        updateimage()
        RaiseEvent Click(statusproperty)
    End Sub
End Class
