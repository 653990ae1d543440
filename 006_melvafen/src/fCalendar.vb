Imports atsobservercommon

''' <summary>
''' Picks the range of days of the alarm list, at most maxdays long.
''' </summary>
Public Class fCalendar
    Inherits telmevia.fSkin

    ''' <summary>
    ''' Read by the caller after an OK result; set only in confirmbutton_Click.
    ''' </summary>
    Friend selectedfirstdate As Date
    Friend selectedlastdate As Date
    Friend selectedcount As Integer

    Private calendar As New pritelio.icCalendar With {.Location = New Point(16, 16)}
    Private WithEvents confirmbutton As New telmevia.SkinButton With {.AccessibleDescription = "text|2", .Text = "OK", .Size = New Size(80, 28)}
    Private leavebutton As New telmevia.SkinButton With {.AccessibleDescription = "text|3", .Text = "Cancel", .Size = New Size(80, 28), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Controls.AddRange(New Control() {calendar, confirmbutton, leavebutton})
        ClientSize = New Size(calendar.Width + 32, calendar.Height + 76)
        ' The buttons end 16 pixels from the right edge, matching the calendar's margin. Each is
        ' 80 wide, and with offsets of 192 and 96 they sit 16 pixels apart.
        confirmbutton.Location = New Point(ClientSize.Width - 192, calendar.Bottom + 24)
        leavebutton.Location = New Point(ClientSize.Width - 96, calendar.Bottom + 24)
        AcceptButton = confirmbutton
        CancelButton = leavebutton
        MaximizeBox = False
        MinimizeBox = False
        Name = "fCalendar"
        ShowInTaskbar = False
        SkinText = "|1"
        StartPosition = FormStartPosition.CenterParent
        afterinitialize()
    End Sub

    ''' <summary>
    ''' Must be called before ShowDialog; maxdays caps how many days the selection may span.
    ''' </summary>
    Public Sub Setup(ByVal firstdate As Date, ByVal lastdate As Date, ByVal maxdays As Integer)
        calendar.MaxSelectionCount = maxdays
        calendar.SelectionRange = New SelectionRange(firstdate, lastdate)
    End Sub

    Private Sub fCalendar_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LoadTexts(Me)
    End Sub

    Private Sub confirmbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles confirmbutton.Click
        selectedfirstdate = calendar.SelectionStart.Date
        selectedlastdate = calendar.SelectionEnd.Date
        ' Both ends are whole dates, so the difference is a whole number of days; the 3rd to the
        ' 5th gives 2 + 1 = 3.
        selectedcount = CInt(selectedlastdate.Subtract(selectedfirstdate).TotalDays) + 1
        ' Setting DialogResult on a modal form closes it.
        DialogResult = DialogResult.OK
    End Sub

End Class
