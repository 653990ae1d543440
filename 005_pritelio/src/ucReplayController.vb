' Wraps a set of image buttons and a link label into a replay control that tracks a play direction
' and a speed. The direction is -1 for back, 0 for paused and 1 for forward, and the speed is held
' as a power-of-two fraction. Each button's click handler updates that state and reports it to the
' host by raising DirectionChanged, SpeedChanged, Skip or SkipSetup. ForceButton sends
' programmatic requests through those same handlers, so the host sees the same events as for a
' real click. Reset and ResetDirection change the state without raising any event.
Imports atscomm

Public Class ucReplayController

    Public Event DirectionChanged(ByVal direction As Integer)
    Public Event SpeedChanged(ByVal numerator As Integer, ByVal denominator As Integer)
    Public Event Skip(ByVal direction As Integer)
    Public Event SkipSetup()

    Public Enum ReplayButtons
        SPEEDDECREASE
        SPEEDINCREASE
        PLAYBACK
        PLAYFORWARD
        PAUSE
        SKIPBACK
        SKIPFORWARD
        TOGGLE
    End Enum

    ''' <summary>
    ''' Only ever holds -1, 0 or 1, and each direction handler exits early when it is already at the
    ''' requested value, so DirectionChanged fires only on a real change.
    ''' </summary>
    Private replaydirection As Integer = 0
    ' Store these as an integer fraction to avoid rounding errors
    ' Argument against: Actual value is (numerator / denominator).  Fail.
    Private replayspeednumerator As Integer = 1
    ''' <summary>
    ''' Every speed step either halves one part or doubles the other, starting from 1/1. So one part
    ''' is always 1 and the other a power of two up to 16, giving speeds from 1/16 to 16.
    ''' </summary>
    Private replayspeeddenominator As Integer = 1

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Function GetDirection() As Integer
        Return replaydirection
    End Function

    Public Function GetSpeed() As Double
        ' Floating-point division, e.g. numerator 1 and denominator 4 give 0.25.
        Return replayspeednumerator / replayspeeddenominator
    End Function

    Public Sub Reset()
        replaydirection = 0
        replayspeednumerator = 1
        replayspeeddenominator = 1
        ' Refreshes the label but raises no SpeedChanged or DirectionChanged, so the host must
        ' bring itself back in line after calling Reset.
        displayspeed()
    End Sub

    Public Sub ResetDirection()
        ' Leaves speed and label untouched and raises no event.
        replaydirection = 0
    End Sub

    Public Sub SetTexts(ByVal quickchangetext As String)
        LinkLabel1.Text = quickchangetext
    End Sub

    Public Sub ForceButton(ByVal button As ReplayButtons)
        ' Using this function will raise an event
        If button = ReplayButtons.TOGGLE Then
            ' TOGGLE is resolved against the current direction before dispatch, so it never
            ' reaches the Select below.
            If replaydirection <> 0 Then
                ' We are currently doing something, so pause
                button = ReplayButtons.PAUSE
            Else
                ' We are currently paused, so play forwards
                button = ReplayButtons.PLAYFORWARD
            End If
        End If
        ' Calls the click handlers directly, so their early-exit guards still apply: forcing PAUSE
        ' while already paused raises nothing.
        Select Case button
            Case ReplayButtons.PAUSE
                UcImageButton3_Click(UcImageButton3, New System.EventArgs)
            Case ReplayButtons.PLAYBACK
                UcImageButton1_Click(UcImageButton1, New System.EventArgs)
            Case ReplayButtons.PLAYFORWARD
                UcImageButton2_Click(UcImageButton2, New System.EventArgs)
            Case ReplayButtons.SKIPBACK
                UcImageButton6_Click(UcImageButton6, New System.EventArgs)
            Case ReplayButtons.SKIPFORWARD
                UcImageButton7_Click(UcImageButton7, New System.EventArgs)
            Case ReplayButtons.SPEEDDECREASE
                UcImageButton4_Click(UcImageButton4, New System.EventArgs)
            Case ReplayButtons.SPEEDINCREASE
                UcImageButton5_Click(UcImageButton5, New System.EventArgs)
        End Select
    End Sub

    Private Sub UcImageButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcImageButton1.Click
        If replaydirection = -1 Then
            Exit Sub
        End If
        replaydirection = -1
        RaiseEvent DirectionChanged(-1)       ' Playback
    End Sub

    Private Sub UcImageButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcImageButton2.Click
        If replaydirection = 1 Then
            Exit Sub
        End If
        replaydirection = 1
        RaiseEvent DirectionChanged(1)        ' Forwards
    End Sub

    Private Sub UcImageButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcImageButton3.Click
        If replaydirection = 0 Then
            Exit Sub
        End If
        replaydirection = 0
        RaiseEvent DirectionChanged(0)
    End Sub

    Private Sub UcImageButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcImageButton4.Click
        ' The lower bound is 1/16. Above it, the numerator is halved back toward 1 before the
        ' denominator grows, e.g. 2/1 -> 1/1 -> 1/2.
        If replayspeeddenominator = 16 Then
            Exit Sub
        End If
        If replayspeednumerator > 1 Then
            ' The numerator here is a power of two above 1, so the halving is exact and CInt does
            ' no rounding.
            replayspeednumerator = CInt(replayspeednumerator / 2)
        Else
            replayspeeddenominator = replayspeeddenominator * 2
        End If
        displayspeed()
        RaiseEvent SpeedChanged(replayspeednumerator, replayspeeddenominator)
    End Sub

    Private Sub UcImageButton5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcImageButton5.Click
        ' Mirror of the decrease step, capped at 16/1, e.g. 1/4 -> 1/2 -> 1/1 -> 2/1.
        If replayspeednumerator = 16 Then
            Exit Sub
        End If
        If replayspeeddenominator > 1 Then
            replayspeeddenominator = CInt(replayspeeddenominator / 2)
        Else
            replayspeednumerator = replayspeednumerator * 2
        End If
        displayspeed()
        RaiseEvent SpeedChanged(replayspeednumerator, replayspeeddenominator)
    End Sub

    Private Sub displayspeed()
        Dim outstring As String
        outstring = CStr(replayspeednumerator)
        ' Whole speeds show as "4 x" and fractional ones as "1 : 4 x".
        If replayspeeddenominator > 1 Then
            outstring = outstring & " : " & cConvert.ToString(replayspeeddenominator)
        End If
        outstring &= " x"
        Me.Label1.Text = outstring
    End Sub

    ''' <summary>
    ''' Skip events fire on every press whatever the current direction, and they change no state
    ''' here.
    ''' </summary>
    Private Sub UcImageButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcImageButton6.Click
        ' Rewind to previous skip
        RaiseEvent Skip(-1)
    End Sub

    Private Sub UcImageButton7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcImageButton7.Click
        ' Fast-forward to next skip
        RaiseEvent Skip(1)
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        RaiseEvent SkipSetup()
    End Sub

End Class
