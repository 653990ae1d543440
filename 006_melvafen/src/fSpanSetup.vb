Public Class fSpanSetup

    ' the spans of spancombo's entries, in seconds
    Private Shared ReadOnly spans As Integer() = {10, 30, 60, 300, 600, 1800, 3600}

    Private replayskipspan As TimeSpan

    Public Sub New()

        InitializeComponent()
        MyBase.afterinitialize()
    End Sub

    ''' <summary>
    ''' Call before showing; the combo offers the entry nearest to span.
    ''' </summary>
    Public Sub Setup(ByVal span As TimeSpan)

        replayskipspan = span
    End Sub

    ''' <summary>
    ''' The span chosen; spancombo shows its text.
    ''' </summary>
    Public Function GetSpan() As TimeSpan

        Return TimeSpan.FromSeconds(spans(Math.Max(0, spancombo.SelectedIndex)))
    End Function

    Private Sub fSpanSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        atsobservercommon.ats.LoadTexts(Me)
        Dim nearest = spans.Select(Function(seconds) Math.Abs(seconds - replayskipspan.TotalSeconds)).ToList()
        spancombo.SelectedIndex = nearest.IndexOf(nearest.Min())
    End Sub
End Class
