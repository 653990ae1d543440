' Hosts a map form in a panel under a caption. SetMap parents and shows the form. Resizing the
' control resizes the panel, whose SizeChanged handler passes the new size on to the form until
' ResetMap drops it.
Imports lanradex

Public Class MapHolder
    Inherits telmevia.SkinUserControl

    Private mapform As Form
    Sub SetCaptionText(text As String)
        mapcaption.CaptionText = text
    End Sub
    Sub SetMap(map As Form)
        mapform = map
        mapform.Parent = mappanel
        mapform.Location = New Point(0, 0)
        mapform.Size = mappanel.Size
        mapform.Show()
    End Sub
    Sub ResetMap()
        mapform = Nothing
    End Sub
    Protected Overrides Sub onsizechanged(e As EventArgs)
        If Not IsHandleCreated Then Return
        MyBase.OnSizeChanged(e)
        mapcaption.Width = Width
        mappanel.Size = New Size(Width, Height - mapcaption.Height)
    End Sub
    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        ' Size changes that come before the handle exists return early, so the layout is applied
        ' here once the handle is created.
        onsizechanged(e)
    End Sub

    Private Sub mappanel_SizeChanged(sender As Object, e As EventArgs) Handles mappanel.SizeChanged
        If mapform Is Nothing Then Return
        mapform.Size = mappanel.Size
    End Sub
End Class
