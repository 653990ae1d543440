''' <summary>
''' The selection frame drawn around the chosen control (a viewer) in its container. The frame
''' goes along with the control it is moved to and follows that control's moves and resizes.
''' </summary>
Public Class SelectionRectangle

    Private frame As OverRectangle
    Private container As Control
    Private selected As Control

    Public Sub New(ByVal width As Integer, ByVal color As Color)
        frame = New OverRectangle(color, False)
        frame.framewidth = width
    End Sub

    Public Sub AddToContainer(ByVal control As Control)
        RemoveFromContainer()
        container = control
        frame.AddToControl(container)
    End Sub

    Public Sub RemoveFromContainer()
        releasecontrol()
        frame.RemoveFromControl()
        container = Nothing
    End Sub

    ''' <summary>
    ''' Frames the control, taking the frame into the control's container first; Nothing hides it.
    ''' </summary>
    Public Sub SelectControl(ByVal control As Control)

        releasecontrol()

        If control Is Nothing Then
            frame.Visible = False
            Exit Sub
        End If

        If control.Parent IsNot container Then AddToContainer(control.Parent)

        selected = control
        AddHandler selected.LocationChanged, AddressOf followhandler
        AddHandler selected.SizeChanged, AddressOf followhandler
        followhandler(selected, EventArgs.Empty)

        frame.BringToFront()
        frame.Visible = True

    End Sub

    ''' <summary>
    ''' Hiding with release set also lets go of the framed control.
    ''' </summary>
    Public Property Visible(Optional ByVal release As Boolean = False) As Boolean
        Get
            Return frame.Visible
        End Get
        Set(ByVal value As Boolean)
            frame.Visible = value
            If release AndAlso Not value Then releasecontrol()
        End Set
    End Property

    Private Sub releasecontrol()
        If selected Is Nothing Then Exit Sub
        RemoveHandler selected.LocationChanged, AddressOf followhandler
        RemoveHandler selected.SizeChanged, AddressOf followhandler
        selected = Nothing
    End Sub

    ' The frame lies around the control, in the gap its container leaves between the viewers.
    Private Sub followhandler(ByVal sender As Object, ByVal e As EventArgs)
        Dim bounds As Rectangle = selected.Bounds
        bounds.Inflate(frame.framewidth, frame.framewidth)
        frame.SetRectangle(bounds)
    End Sub

End Class
