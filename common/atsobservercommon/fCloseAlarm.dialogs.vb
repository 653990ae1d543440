Public Class fCloseAlarm

    Private acknowledgemode As Boolean
    Private closemode As Boolean

    Public Sub New()

        InitializeComponent()
        afterinitialize()
    End Sub

    ''' <summary>
    ''' The description the user typed, without surrounding blanks.
    ''' </summary>
    Public ReadOnly Property closedescription As String
        Get
            Return descriptionbox.Text.Trim
        End Get
    End Property

    ''' <summary>
    ''' Acknowledging and closing an alarm take their own caption; with neither the text is a
    ''' comment.
    ''' </summary>
    Public Sub Setup(ByVal acknowledge As Boolean, ByVal close As Boolean)

        acknowledgemode = acknowledge
        closemode = close
    End Sub

    Private Sub fCloseAlarm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        LoadTexts(Me)
        If acknowledgemode Then
            Text = GetText(Name, 5)
        ElseIf closemode Then
            Text = GetText(Name, 6)
        End If
        ActiveControl = descriptionbox
    End Sub

End Class
