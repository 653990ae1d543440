' A text label that acts as a button. Its enter, leave, down and up handlers track the pointer and
' switch the background between the skin's light and press colors. The label's click is raised
' again as this control's Click event.
Imports telmevia

Public Class ucTextButton

#Region "Events"

    Public Event Click(sender As Object, e As EventArgs)
#End Region

#Region "Private Declarations"

    ''' <summary>
    ''' Set by the label's enter and leave handlers and read on left mouse-up to choose the color to
    ''' restore.
    ''' </summary>
    Private statusmousein As Boolean
    Private statusmousedown As Boolean
#End Region

#Region "Constructors"
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Public Properties"

    Public Overrides Property Text As String
        Get
            Return Me.Label1.Text
        End Get
        Set(ByVal value As String)
            Me.Label1.Text = value
        End Set
    End Property
#End Region

#Region "Private Methods"

    Private Sub mouseenterhandler(sender As Object, e As System.EventArgs) Handles Label1.MouseEnter
        Me.statusmousein = True
        Me.BackColor = Skin.KNOWNCOLORS.SKINFACELIGHTCOLOR
    End Sub
    Private Sub mouseleavehandler(sender As Object, e As System.EventArgs) Handles Label1.MouseLeave
        Me.statusmousein = False
        Me.BackColor = Skin.KNOWNCOLORS.SKINFACEPRESSCOLOR
    End Sub

    Private Sub mousedownhandler(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseDown
        ' Only the left button changes the pressed state; other buttons leave the color unchanged.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.statusmousedown = True
            Me.BackColor = Skin.KNOWNCOLORS.SKINFACEPRESSCOLOR
        End If

    End Sub

    Private Sub mouseuphandler(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Label1.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.statusmousedown = False
            ' After a left release, the color is light if the pointer is still over the label and
            ' the press color otherwise.
            If Me.statusmousein Then
                Me.BackColor = Skin.KNOWNCOLORS.SKINFACELIGHTCOLOR
            Else
                Me.BackColor = Skin.KNOWNCOLORS.SKINFACEPRESSCOLOR
            End If
        End If

    End Sub


    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        ' The sender is this control, not the label.
        RaiseEvent Click(Me, New EventArgs)
    End Sub
#End Region
End Class
