''' <summary>
''' A replay control panel that keeps a play direction (-1 backward, 0 paused, 1 forward) and a
''' speed held as a fraction, and reports changes to its host through events. Button clicks and
''' ForceAction run the same handlers, so an action forced from code behaves exactly like a click.
''' Direction events fire only when the value actually changes. Each speed step halves or doubles
''' one side of the fraction, so speeds run from 1:16 to 16:1. Skip and SkipSetup only pass clicks
''' on to the host without changing any state.
''' </summary>
Public Class ReplayController
    Inherits telmevia.SkinUserControl

    Public Event DirectionChanged(direction As Integer)
    Public Event SpeedChanged(numerator As Integer, denominator As Integer)
    Public Event Skip(direction As Integer)
    Public Event SkipSetup()
    ''' <summary>
    ''' Changed only by the click handlers, Reset and ResetDirection.
    ''' </summary>
    Dim replaydirection As Integer = 0
    ''' <summary>
    ''' Both parts stay powers of two from 1 to 16, and at most one of them is above 1.
    ''' </summary>
    Dim replayspeednumerator As Integer = 1
    Dim replayspeeddenominator As Integer = 1
    Public Property AllowBackward As Boolean = True

    Public Function GetDirection() As Integer
        Return replaydirection
    End Function
    Public Function GetSpeed() As Double
        ' Dividing two Integers with / gives a Double, so a numerator of 1 and a denominator of 4
        ' return 0.25.
        Return replayspeednumerator / replayspeeddenominator
    End Function

    Public Sub Reset()
        replaydirection = 0
        replayspeednumerator = 1
        replayspeeddenominator = 1
        updatespeedlabels()
    End Sub
    ''' <summary>
    ''' Unlike Reset, this raises no event and leaves the speed and its labels unchanged.
    ''' </summary>
    Public Sub ResetDirection()
        replaydirection = 0
    End Sub
    Public Sub SetText(spantext As String)
        Me.spanlabel.Text = spantext
    End Sub
    Public Sub SetText(spantext As String, ByVal tip As ToolTip, ByVal spantip As String)
        Me.spanlabel.Text = spantext
        tip.SetToolTip(Me.spanlabel, spantip)
    End Sub
    Public Sub ForceAction(action As ReplayAction)
        If action = ReplayAction.TOGGLE Then
            ' TOGGLE pauses when the replay is moving in either direction and plays forward when
            ' it is paused.
            action = If(replaydirection <> 0, ReplayAction.PAUSE, ReplayAction.PLAY)
        End If
        Select Case action
            Case ReplayAction.PAUSE
                ' Calling the handlers directly keeps their checks, such as AllowBackward, and
                ' raises the same events that a click would.
                pausebutton_Click(pausebutton, New EventArgs())
                Exit Select
            Case ReplayAction.PLAYBACK
                backwardbutton_Click(backwardbutton, New EventArgs())
                Exit Select
            Case ReplayAction.PLAY
                forwardbutton_Click(forwardbutton, New EventArgs())
                Exit Select
            Case ReplayAction.SKIPBACK
                skipbackbutton_Click(skipbackbutton, New EventArgs())
                Exit Select
            Case ReplayAction.SKIPFORWARD
                skipforbutton_Click(skipforbutton, New EventArgs())
                Exit Select
            Case ReplayAction.SPEEDDECREASE
                slowerbutton_Click(slowerbutton, New EventArgs())
                Exit Select
            Case ReplayAction.SPEEDINCREASE
                fasterbutton_Click(fasterbutton, New EventArgs())
                Exit Select
        End Select
    End Sub
    Public Function GetOffset() As Integer
        Return Me.lowlabel.Left
    End Function

    Private Sub backwardbutton_Click(sender As Object, e As EventArgs) Handles backwardbutton.Click
        ' This check also applies to ForceAction PLAYBACK, so the action is ignored when backward
        ' play is not allowed.
        If (_AllowBackward = True) Then
            If (replaydirection <> -1) Then
                replaydirection = -1
                RaiseEvent DirectionChanged(-1)
            End If
        End If
    End Sub

    Private Sub forwardbutton_Click(sender As Object, e As EventArgs) Handles forwardbutton.Click
        If (replaydirection <> 1) Then
            replaydirection = 1
            RaiseEvent DirectionChanged(1)
        End If
    End Sub

    Private Sub pausebutton_Click(sender As Object, e As EventArgs) Handles pausebutton.Click
        If (replaydirection <> 0) Then
            replaydirection = 0
            RaiseEvent DirectionChanged(0)
        End If
    End Sub

    Private Sub slowerbutton_Click(sender As Object, e As EventArgs) Handles slowerbutton.Click
        ' Stops at 1:16. For example, at 2:1 the numerator halves to give 1:1, and at 1:1 the
        ' denominator doubles to give 1:2.
        If (replayspeeddenominator <> 16) Then
            If (replayspeednumerator > 1) Then
                replayspeednumerator \= 2
            Else
                replayspeeddenominator *= 2
            End If
            updatespeedlabels()
            RaiseEvent SpeedChanged(replayspeednumerator, replayspeeddenominator)
        End If
    End Sub

    Private Sub fasterbutton_Click(sender As Object, e As EventArgs) Handles fasterbutton.Click
        If (replayspeednumerator <> 16) Then
            ' Mirrors the slower step: 1:4 becomes 1:2, 1:1 becomes 2:1, and the speed stops
            ' rising at 16:1.
            If (replayspeeddenominator > 1) Then
                replayspeeddenominator \= 2
            Else
                replayspeednumerator *= 2
            End If
            updatespeedlabels()
            RaiseEvent SpeedChanged(replayspeednumerator, replayspeeddenominator)
        End If
    End Sub

    Private Sub skipbackbutton_Click(sender As Object, e As EventArgs) Handles skipbackbutton.Click
        RaiseEvent Skip(-1)
    End Sub

    Private Sub skipforbutton_Click(sender As Object, e As EventArgs) Handles skipforbutton.Click
        RaiseEvent Skip(1)
    End Sub

    Private Sub spanlabel_Click(sender As Object, e As EventArgs) Handles spanlabel.Click
        RaiseEvent SkipSetup()
    End Sub

    Private Sub ReplayController_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The button is disabled only here, but the click handler still enforces the setting
        ' afterwards.
        If (_AllowBackward = False) Then
            backwardbutton.Enabled = False
        End If
    End Sub

    Private Sub updatespeedlabels()
        Dim speedtext As String = atscomm.Converter.ToString(replayspeednumerator) + " : " + atscomm.Converter.ToString(replayspeeddenominator)
        ' The ratio shows on lowlabel when the speed is below 1:1 and on highlabel when it is
        ' above 1:1. At 1:1 both labels are blank.
        Me.lowlabel.Text = If(replayspeeddenominator > 1, speedtext, "")
        Me.highlabel.Text = If(replayspeednumerator > 1, speedtext, "")
    End Sub
End Class
