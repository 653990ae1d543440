''' <summary>
''' Hosts a caller-supplied Form inside Panel1 at its top-left corner, resizing it with the panel;
''' ResetMap only drops the reference, so the form stays shown but no longer follows resizes.
''' </summary>
Public Class ucMapHolder

    Private mapform As Form


    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub SetCaptionText(ByVal text As String)
        UcCaption1.CaptionText = text
    End Sub

    Public Sub SetMap(ByVal map As Form)
        mapform = map
        mapform.Parent = Panel1
        mapform.Location = New Point(0, 0)
        mapform.Size = Panel1.Size
        mapform.Show()
    End Sub

    Public Sub ResetMap()
        mapform = Nothing
    End Sub

    Private Sub Panel1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel1.SizeChanged
        If mapform IsNot Nothing Then
            mapform.Size = Panel1.Size
        End If
    End Sub
End Class
