Imports atsobservercommon

''' <summary>
''' Asks for the alarm mark interval: alarms that lasted longer than this many seconds are marked
''' in the alarm list.
''' </summary>
Public Class fMark
    Inherits telmevia.fSkin

    ''' <summary>
    ''' Holds the parsed seconds that the caller reads after an OK result. Every confirm click sets
    ''' it, including rejected values.
    ''' </summary>
    Friend timeinterval As Long

    Private intervallabel As New Label With {.AccessibleDescription = "text|2", .Text = "Seconds", .Location = New Point(16, 20), .Size = New Size(140, 16)}
    Private intervaltextbox As New telmevia.SkinTextBox With {.Location = New Point(160, 16), .Size = New Size(100, 24)}
    Private WithEvents confirmbutton As New telmevia.SkinButton With {.AccessibleDescription = "text|3", .Text = "OK", .Location = New Point(84, 64), .Size = New Size(80, 28)}
    Private leavebutton As New telmevia.SkinButton With {.AccessibleDescription = "text|4", .Text = "Cancel", .Location = New Point(180, 64), .Size = New Size(80, 28), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Controls.AddRange(New Control() {intervallabel, intervaltextbox, confirmbutton, leavebutton})
        ' Enter runs the confirm handler, so it gets the same check. Escape triggers the cancel
        ' button, which closes the dialog through its DialogResult.
        AcceptButton = confirmbutton
        CancelButton = leavebutton
        ClientSize = New Size(276, 108)
        MaximizeBox = False
        MinimizeBox = False
        Name = "fMark"
        ShowInTaskbar = False
        SkinText = "|1"
        StartPosition = FormStartPosition.CenterParent
        afterinitialize()
    End Sub

    Public Sub Setup(ByVal interval As Long)
        ' Only the text box is prefilled, so timeinterval stays 0 until confirm is clicked.
        intervaltextbox.Text = atscomm.Converter.ToString(interval)
    End Sub

    Private Sub fMark_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LoadTexts(Me)
    End Sub

    Private Sub confirmbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles confirmbutton.Click
        ' A value that is not a positive number leaves the dialog open.
        timeinterval = atscomm.Converter.ToLong(intervaltextbox.Text.Trim)
        If timeinterval < 1 Then
            ' Focus returns to the text box so the rejected value can be corrected in place.
            intervaltextbox.Select()
            Exit Sub
        End If
        ' Setting DialogResult closes the modal dialog, and ShowDialog then returns OK to the
        ' caller.
        DialogResult = DialogResult.OK
    End Sub

End Class
