' Plays a recording from a FileReplayEngine in a viewer and lets the user record mask rectangles
' over time, one timestamp-sorted list of MaskPoint per rectangle index. Setup must run before the
' form loads, because Load subscribes to the engine's events and Shown opens the viewer with the
' stored keys. On each engine clock tick, updatemasks draws whatever rectangle each list holds for
' that time. Button clicks and rectangle edits in the viewer go through updatemaskpoint, which
' appends to, extends or truncates the lists. Closing pauses the engine, detaches the handlers and
' restores the engine's detail device, and GetMaskStore hands the lists back.
Imports System.Threading

Imports melnevel
Imports atscommon
Imports pritelio
Imports atsobservercommon
Imports telmevia

Public Class fMask
    Inherits fSkin

    ''' <summary>
    ''' Largest timestamp gap at which a change still overwrites the last point's mask instead of
    ''' adding a new point.
    ''' </summary>
    Private Const MINMASKEXPANDINTERVAL As Long = 400000

    Private replayengine As FileReplayEngine
    Private replaykeys As Byte()()
    ''' <summary>
    ''' Each point's mask applies from its timestamp until the next point in the same list; an empty
    ''' rectangle means no mask.
    ''' </summary>
    Private replaymaskstore As List(Of MaskPoint)()
    Private replayeffect As Integer
    Private replaylevel As Integer
    Private replayinvert As Boolean
    Private replayend As Boolean
    ''' <summary>
    ''' -1 means Shown has not saved the engine's detail device, so closing resets it instead of
    ''' restoring it.
    ''' </summary>
    Private replaydetail As Integer = -1

    Public Sub New()
        InitializeComponent()
        afterinitialize()
    End Sub

    Public Sub Setup(engine As FileReplayEngine, keys As Byte()(), maskstore As List(Of MaskPoint)(), effect As Integer, level As Integer, invert As Boolean)
        replayengine = engine
        replaykeys = keys
        replaymaskstore = maskstore
        replayeffect = effect
        replayinvert = invert
        replaylevel = level

        ' The caller's array is filled in place, so later code can read Count without null checks
        ' and GetMaskStore returns these same lists.
        For i As Integer = 0 To replaymaskstore.Length - 1
            If replaymaskstore(i) Is Nothing Then
                replaymaskstore(i) = New List(Of MaskPoint)
            End If
        Next
    End Sub

    Public Function GetMaskStore() As List(Of MaskPoint)()
        Return replaymaskstore
    End Function

    Private Sub fMask_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        galvefen.LoadTexts(Me)
        mainreplaycontroller.SetText("1 min")

        effectcombo.SelectedIndex = replayeffect
        levelcombo.SelectedIndex = replaylevel
        invertcheck.Checked = replayinvert

        AddHandler replayengine.VideoSample, AddressOf enginevideosamplehandler
        AddHandler replayengine.SyncClock, AddressOf enginesyncclockhandler
        AddHandler replayengine.Paused, AddressOf enginepausedhandler
    End Sub

    Private Sub fMask_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' make sure we pause the engine, and the engine thread is done
        ' before we detach the control handlers
        replayengine.Pause()
        ' Puts the engine back to normal speed before it is handed back.
        replayengine.ChangeSpeed(1, 1)

        RemoveHandler replayengine.VideoSample, AddressOf enginevideosamplehandler
        RemoveHandler replayengine.SyncClock, AddressOf enginesyncclockhandler
        RemoveHandler replayengine.Paused, AddressOf enginepausedhandler
        If replaydetail < 0 Then replayengine.ResetDetailDeviceContent(True) Else replayengine.SetDetailDeviceContent(replaydetail)

        UcBaseViewer1.Close()
    End Sub

    Private Sub profilecombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles effectcombo.SelectedIndexChanged
        levelcombo.Enabled = effectcombo.SelectedIndex > 0
    End Sub

    Private Sub fMask_Shown(sender As fSkin) Handles MyBase.Shown
        ' The first three keys are passed to the viewer as received.
        UcBaseViewer1.Open(replaykeys(0), replaykeys(1), replaykeys(2), 0, 0, 0)
        UcBaseViewer1.SetRenderingOptions(1, galvefen.atslocal.usegpu, True, False)
        UcBaseViewer1.SetVideoOption(BaseViewer.VIDEOOPTIONS.combined, False)

        ' the engine delivers its selected camera alone, the one exported, as to the player's single view
        replaydetail = replayengine.GetDetailDevice()
        ' Math.Max maps a negative replay index to device 0.
        replayengine.SetDetailDeviceContent(Math.Max(0, replayengine.GetDeviceReplayIndex(replayengine.GetSelectedDevice())))
        replayengine.SeekProgress(0)
    End Sub

    Private Sub enginevideosamplehandler(index As Integer, sample As MediaSample, donehandle As ManualResetEvent)
        UcBaseViewer1.RenderSample(sample)
        ' Signals the event the engine supplied once the frame has been rendered.
        donehandle.Set()
    End Sub

    Private Sub enginesyncclockhandler(timestamp As Long, replaytime As Date, presentationtime As Date, progress As Integer)
        ' Integer division by / yields a Double, which is rounded to even on assignment, so 15
        ' gives 2 and 25 also gives 2.
        Dim newprogress As Integer = progress / 10

        SProgressBar1.Value = newprogress

        ' last position not clean but sufficient
        If replayend = False Then
            updatemasks(timestamp)
        End If
        ' Once the bar reaches its maximum, the next ticks skip updatemasks and mask buttons are
        ' ignored.
        replayend = SProgressBar1.Maximum = newprogress
    End Sub

    Private Sub enginepausedhandler(reason As Integer)
        ' we auto pause the engine, switch to paused mode
        BeginInvoke(Sub()
                        replayengine.Pause()
                        mainreplaycontroller.ResetDirection()

                        If reason = PAUSEREASON.reachedstart Then
                            SProgressBar1.Value = SProgressBar1.Minimum
                        ElseIf reason = PAUSEREASON.reachedend Then
                            SProgressBar1.Value = SProgressBar1.Maximum
                            replayend = True
                        End If
                    End Sub)
    End Sub

    Private Sub mainreplaycontroller_Skip(direction As Integer) Handles mainreplaycontroller.Skip
        ' Seeks one minute in TimeSpan ticks, backward for a negative direction.
        replayengine.SeekRelative(TimeSpan.FromMinutes(1).Ticks * direction)
    End Sub

    Private Sub mainreplaycontroller_SpeedChanged(numerator As Integer, denominator As Integer) Handles mainreplaycontroller.SpeedChanged
        replayengine.ChangeSpeed(numerator, denominator)
    End Sub

    Private Sub mainreplaycontroller_DirectionChanged(direction As Integer) Handles mainreplaycontroller.DirectionChanged
        If direction = 0 Then
            replayengine.Pause()
        Else
            replayengine.Play(direction)
        End If
    End Sub

    Private Sub SProgressBar1_Progress(value As Integer, initial As Boolean) Handles SProgressBar1.Progress
        ' Pauses when a drag starts, so the engine does not play while the user seeks.
        If initial Then mainreplaycontroller.ForceAction(ReplayAction.PAUSE)

        ' Maps the bar value to a fraction, for example 250 on a 0 to 1000 bar gives 0.25.
        Dim progress As Double = (value - SProgressBar1.Minimum) / (SProgressBar1.Maximum - SProgressBar1.Minimum)
        replayengine.SeekProgress(progress)
    End Sub

    Private Sub maskbuttonclickhandler(sender As Object, e As EventArgs) Handles maskbutton4.Click, maskbutton3.Click, _
                                                                                 maskbutton8.Click, maskbutton7.Click, maskbutton6.Click, maskbutton5.Click, maskbutton2.Click, maskbutton1.Click
        ' last position not clean but sufficient
        If replayend = True Then Return

        Dim button As SkinButton = DirectCast(sender, SkinButton)
        Dim index As Integer = button.Tag
        ' The drawing range is split into nine cells, and the new rectangle is the centre cell; a
        ' range of 900 gives wh 100 and a rectangle at (400, 400) of size 100 by 100.
        Dim wh As Integer = UcBaseViewer1.DrawRelativeRange \ 9
        Dim rect As Rectangle

        If (button.Checked) Then
            rect = New Rectangle(4 * wh, 4 * wh, wh, wh)
            UcBaseViewer1.DrawUpdateRectangle(index, rect, Skin.KNOWNCOLORS.SKINSELECTCOLORMODERNHIGH)
        Else
            UcBaseViewer1.DrawRemoveRectangle(index)
            ' An empty rectangle is recorded, so playback removes this mask from this time on.
            rect = Rectangle.Empty
        End If

        Dim timestamp As Long = replayengine.GetReplayTimestamp
        updatemaskpoint(index, timestamp, rect)
    End Sub

    Private Sub updatemasks(timestamp As Long)
        For i As Integer = 0 To replaymaskstore.Length - 1
            Dim maskstore As List(Of MaskPoint) = replaymaskstore(i)

            If maskstore.Count = 0 Then Continue For

            ' The search key carries only a timestamp, so the lists must stay sorted by timestamp.
            Dim index As Integer = maskstore.BinarySearch(New MaskPoint With {.timestamp = timestamp})

            If index < 0 Then
                ' A miss gives the last point before the time, for example points at 100 and 500
                ' with time 300 give index 0, while time 50 gives -1, meaning no mask yet.
                index = (Not index) - 1
            End If

            Dim mask As Rectangle = If(index < 0, Rectangle.Empty, maskstore(index).mask)
            Dim drawmask As Rectangle = UcBaseViewer1.DrawGetRectangle(i)

            ' Skips redrawing when the viewer already shows this rectangle.
            If mask = drawmask Then Continue For

            If mask.IsEmpty Then
                UcBaseViewer1.DrawRemoveRectangle(i)
            Else
                UcBaseViewer1.DrawUpdateRectangle(i, mask, Skin.KNOWNCOLORS.SKINSELECTCOLORMODERNHIGH)
            End If
        Next
    End Sub

    Private Sub updatemaskpoint(index As Integer, timestamp As Long, mask As Rectangle)
        Dim maskstore As List(Of MaskPoint) = replaymaskstore(index)
        Dim masklast As MaskPoint
        Dim newpoint As New MaskPoint With {.timestamp = timestamp, .mask = mask}

        ' With an empty list masklast keeps its default value.
        If maskstore.Count > 0 Then
            masklast = maskstore(maskstore.Count - 1)
        End If

        ' A time after the last point either adds a point or, within MINMASKEXPANDINTERVAL,
        ' replaces the last point's mask while keeping its earlier timestamp.
        If timestamp > masklast.timestamp Then
            ' this is a new one

            If timestamp - masklast.timestamp > MINMASKEXPANDINTERVAL Then
                ' last one is too long ago, record a new point regardless
                maskstore.Add(newpoint)
            Else
                ' last one is recent, extend that duraion
                maskstore(maskstore.Count - 1) = New MaskPoint With {.timestamp = masklast.timestamp, .mask = mask}
            End If
        Else
            ' we must be in replay mode, it is in the past
            Dim maskindex As Integer = maskstore.BinarySearch(newpoint)

            ' With points at 100, 500 and 900, time 500 gives index 1 and time 300 gives index 1
            ' too; both cut off 500 and 900 before the new point is appended, which keeps the list
            ' sorted.
            If (maskindex < 0) Then
                maskindex = Not maskindex
            End If

            ' remove "future" entries
            maskstore.RemoveRange(maskindex, maskstore.Count - maskindex)

            ' add it
            maskstore.Add(newpoint)
        End If
    End Sub

    Private Sub UcBaseViewer1_DrawRectangleChanged(index As Integer) Handles UcBaseViewer1.DrawRectangleChanged
        ' Edits made directly in the viewer are recorded at the current replay time, just as
        ' button toggles are.
        Dim timestamp As Long = replayengine.GetReplayTimestamp
        Dim mask As Rectangle = UcBaseViewer1.DrawGetRectangle(index)

        updatemaskpoint(index, timestamp, mask)
    End Sub

End Class
