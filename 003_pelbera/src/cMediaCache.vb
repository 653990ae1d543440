Imports Microsoft.VisualBasic
Imports System
Imports System.Threading
Imports System.Collections.Generic
Imports atscommon
Imports atstiming

Public Class cLiveMediaCache
  ' Delegates
  Public Delegate Sub RenderVideoSampleEventHandler(ByVal sample As MediaSample)
  Public Delegate Sub RenderObjectDataEventHandler(ByVal data As ObjectData)
  ' Events
  Public Event RenderVideoSample As RenderVideoSampleEventHandler
  Public Event RenderObjectData As RenderObjectDataEventHandler
  ' Constants
  Private Const WAITRESOLUTION As Integer = 4
  ''' <summary>
  ''' Every 120000 ms resetflag is set, so the next pass rebases differencetime on the last inserted
  ''' sample; queued items more than one mediainterval older than it then fall due at once.
  ''' </summary>
  Private Const RESETINTERVAL As Integer = 120000
  Private Const MAXQUEUESIZE As Integer = 60
  Private Const MAXREALSIZE As Integer = 15
  ' Track the define time difference between samples
  Private mediainterval As Long
  ' Lock and global timer
  Private globaltimer As MainTimer
  ' Timer reset
  Private resettimer As Threading.Timer
  Private resetflag As Boolean
  ' Video samples
  Private samplequeue As New Queue(Of MediaSample)
  Private sampletime As Long
  Private samplesyncstatus As Integer
  ' Object data
  Private objectdataqueue As New Queue(Of ObjectData)
  ' Track time
  Private currenttime, starttime, differencetime As Long
  ' Internal lock object
  Private internalhandle As New Threading.AutoResetEvent(True)
  ' Render thread
  Private renderthread As Threading.Thread
  Private renderstop As Integer
  ''' <summary>
  ''' Due times add mediainterval = 10000 * (interval + 40), e.g. interval 20 gives 600000. It is
  ''' zero, selecting the real-time branch and the 15-item cap, only when interval is -40. The
  ''' render thread started here is a foreground thread, so Close must be called for it to end.
  ''' </summary>
  Public Sub New(ByVal timer As MainTimer, ByVal interval As Integer)
    ' Start the global timer
    globaltimer = timer
    ' Set media interval
    mediainterval = 10000L * (interval + 40)
    ' Start the render thread
    renderthread = New Threading.Thread(AddressOf renderthreadwork)
    renderthread.Start
    ' Start the timer reset
    resettimer = New Threading.Timer(AddressOf resettimercallback, Nothing, RESETINTERVAL, RESETINTERVAL)
  End Sub
  ''' <summary>
  ''' Events are raised on the render thread, so calling Close from a RenderVideoSample or
  ''' RenderObjectData handler makes that thread join itself and never return.
  ''' </summary>
  Public Sub [Close]()
    ' Issue stop request
    renderstop = 1
    ' Wait for it to stop on its own terms
    renderthread.Join
    ' Stop the timer
    resettimer.Change(-1, -1)
    resettimer.Dispose
  End Sub
  ''' <summary>
  ''' Nothing is queued until a key frame arrives. On overflow the new sample is dropped and sync is
  ''' lost, so every following frame is discarded until the next key frame, while frames already
  ''' queued still render.
  ''' </summary>
  Public Sub InsertSample(ByVal sample As MediaSample)
    ' Check if it is a stop request
    If renderstop = 1 Then Exit Sub
    ' Add the sample into the list
    Dim samplecount As Integer = If((mediainterval = 0), MAXREALSIZE, MAXQUEUESIZE)
    internalhandle.WaitOne
    ' Check whether synchronised
    If samplesyncstatus = 0 AndAlso Not cCommon.IsKeyFrame(sample.mediasubtype) Then
      ' Not key frame and not synchronised
      internalhandle.Set
      Exit Sub
    End If
    ' Check for overflow on queue
    If samplequeue.Count >= samplecount Then
      ' Overflow occurred
      samplesyncstatus = 0
      internalhandle.Set
      Exit Sub
    End If
    ' Set as synchronised
    samplesyncstatus = 1
    ' Add sample to queue
    samplequeue.Enqueue(sample)
    sampletime = sample.relativetimestamp
    internalhandle.Set
  End Sub
  Public Sub InsertObjectData(ByVal data As ObjectData)
    ' Check if it is a stop request
    If renderstop = 1 Then Exit Sub
    ' Add data to the queue
    internalhandle.WaitOne
    ' Check for overflow on queue
    If objectdataqueue.Count >= MAXQUEUESIZE Then
      ' Overflow occurred
      internalhandle.Set
      Exit Sub
    End If
    ' Add sample to queue
    objectdataqueue.Enqueue(data)
    internalhandle.Set
  End Sub
  Public Sub ClearObjectData()
    internalhandle.WaitOne
    objectdataqueue.Clear
    internalhandle.Set
  End Sub
  ''' <summary>
  ''' Maps sample timestamps onto the global timer: an item is due once timestamp + differencetime +
  ''' mediainterval &lt;= currenttime. Example: starttime 1000000 with sampletime 400000 gives
  ''' differencetime 600000, so an item stamped 450000 with mediainterval 600000 is due at 1650000.
  ''' </summary>
  Private Sub resettimes(ByVal sampletime As Long)
    ' Track start and current time
    starttime = globaltimer.GetRelativeTimeStamp
    currenttime = starttime
    differencetime = currenttime - sampletime
  End Sub
  Private Sub renderthreadwork()
    ' The thread will run until a stop event instance is triggered
    Dim sample As MediaSample
    Dim data As ObjectData
    ' Reset the timer
    resetflag = True
    ' Loop while render thread is to be active
    Do While renderstop <> 1
      ' Reset location holders
      sample = Nothing
      data = Nothing
      ' Get most current state
      internalhandle.WaitOne
      ' In simulation mode nothing, object data included, renders until a sample with a positive
      ' timestamp has been inserted.
      If samplequeue.Count > 0 OrElse objectdataqueue.Count > 0 Then
        ' Check if in real time or simulation mode
        If mediainterval = 0 Then
          ' Real time
          ' Ignore all inbetween samples and keep only the most recent
          If samplequeue.Count > 0 Then
            ' Oldest first, one item per queue per pass, with no timestamp check; passes that
            ' render do not sleep, so a backlog drains as fast as the handlers return.
            sample = samplequeue.Dequeue
          End If
          If objectdataqueue.Count > 0 Then
            data = objectdataqueue.Dequeue
          End If
        Else
          ' Simulation mode
          Dim nextsampletime As Long
          ' Check first sample timestamp time to see whether play need to be determined
          If sampletime > 0 Then
            ' Check whether reset needs to occur
            If resetflag Then
              ' Reset the timestamps
              resettimes(sampletime)
              ' Reset the flag
              resetflag = False
            End If
            ' Assign time based on global timer
            ' Play from time onwards
            Dim addition As Long = globaltimer.GetRelativeTimeStamp - starttime
            ' Set current time
            currenttime = starttime + addition
            ' Check if there is anything to render
            If samplequeue.Count > 0 Then
              ' Get the next sample time and check it against the actual system time
              nextsampletime = samplequeue.Peek.relativetimestamp + differencetime + mediainterval
              ' Check if it is time to render
              If currenttime >= nextsampletime Then
                ' Set next sample to render
                sample = samplequeue.Dequeue
              End If
            End If
            ' Check if there is anything to render
            If objectdataqueue.Count > 0 Then
              ' Get the next sample time and check it against the actual system time
              nextsampletime = objectdataqueue.Peek.relativetimestamp + differencetime + mediainterval
              ' Check if it is time to render
              If currenttime >= nextsampletime Then
                ' Set next sample to render
                data = objectdataqueue.Dequeue
              End If
            End If
          End If
        End If
      End If
      ' Released before the events are raised, so handlers never run under internalhandle and may
      ' call InsertSample or InsertObjectData without blocking.
      internalhandle.Set
      ' Render the sample if available
      If sample IsNot Nothing Then
        RaiseEvent RenderVideoSample(sample)
      End If
      ' Render the data if available
      If data IsNot Nothing Then
        RaiseEvent RenderObjectData(data)
      End If
      ' Wait for the resolution time to expire on the thread if nothing rendered
      If sample Is Nothing Then
        If data Is Nothing Then
          globaltimer.WaitExact(WAITRESOLUTION)
        End If
      End If
    Loop
  End Sub
  Private Sub resettimercallback(ByVal state As Object)
    ' Set reset flag
    resetflag = True
  End Sub
End Class
Public Class cReplayMediaCache
  ' Delegates
  Public Delegate Sub RenderVideoSampleEventHandler(ByVal sample As MediaSample)
  Public Delegate Sub RenderObjectDataEventHandler(ByVal data As ObjectData)
  ' Events
  Public Event RenderVideoSample As RenderVideoSampleEventHandler
  Public Event RenderObjectData As RenderObjectDataEventHandler
  ' Constants
  Private Const WAITRESOLUTION As Integer = 4
  Private Const RESETINTERVAL As Integer = 240000
  Private Const MAXQUEUESIZE As Integer = 60
  ' Track the define time difference between samples
  Private mediainterval, mediathreshold As Long
  ' Lock and global timer
  Private globaltimer As MainTimer
  ' Timer reset
  Private resettimer As Threading.Timer
  Private resetflag As Boolean
  ' Play direction 1 forward, 0 stopped, -1 reverse, lastdirection to track the last non zero direction setting
  Private playdirection As Integer = 0, playlastdirection As Integer = 0
  ' Play speed
  Private playspeednumerator As Integer = 1, playspeeddenominator As Integer = 1
  ' Pause state
  Private playpaused As Boolean
  Private playchange As Boolean
  ' Video samples
  Private samplequeue As New Queue(Of MediaSample)
  Private sampletime As Long
  Private samplesyncstatus As Integer
  ' Object data
  Private objectdataqueue As New Queue(Of ObjectData)
  ' Track time
  Private currenttime, starttime, differencetime As Long
  ' Internal lock object
  Private internalhandle As New Threading.AutoResetEvent(True)
  ' Render thread
  Private renderthread As Threading.Thread
  Private renderstop As Integer
  ' Locked data intervals
  Private lockfirsttimestamp As Long
  Private locklasttimestamp As Long
  Public Sub New(ByVal timer As MainTimer, ByVal interval As Integer)
    ' Start the global timer
    globaltimer = timer
    ' Set media interval
    mediainterval = 10000L * interval
    ' mediathreshold is 1.6 times mediainterval, e.g. interval 40 gives 400000 and 640000.
    mediathreshold = 16000L * interval
    ' Start the render thread
    renderthread = New Threading.Thread(AddressOf renderthreadwork)
    renderthread.Start
    ' Start the timer reset
    resettimer = New Threading.Timer(AddressOf resettimercallback, Nothing, RESETINTERVAL, RESETINTERVAL)
  End Sub
  ''' <summary>
  ''' As with the live cache, calling Close from an event handler would make the render thread join
  ''' itself.
  ''' </summary>
  Public Sub [Close]()
    ' Issue stop request
    renderstop = 1
    ' Wait for render thread to stop
    If renderthread Is Nothing = False Then
      renderthread.Join
    End If
    ' Stop the timer
    resettimer.Change(-1, -1)
    resettimer.Dispose
  End Sub
  ''' <summary>
  ''' Only 1, 0 and -1 render; other values match no Select Case branch and nothing is dequeued.
  ''' Queues are cleared when a nonzero direction differs from the last nonzero one, even across a
  ''' stop (forward, stop, reverse clears; forward, stop, forward keeps), and when stopping without
  ''' pause.
  ''' </summary>
  Public Sub SetDirection(ByVal direction As Integer, ByVal [pause] As Boolean)
    ' Set the play direction and return time to be used
    internalhandle.WaitOne
    ' Check if anything changes
    If direction <> playdirection OrElse playpaused <> [pause] Then
      ' Check if direction is changing
      If direction <> playdirection Then
        ' Direction is changing
        playchange = True
      Else
        ' Direction not changing
        playchange = False
      End If
      ' Record new direction
      playdirection = direction
      playpaused = [pause]
      ' If last direction not initialised
      If Not playdirection = 0 AndAlso playlastdirection = 0 Then playlastdirection = playdirection
      ' Check whether new samples need to be collected
      If (Not playdirection = 0 AndAlso Not playdirection = playlastdirection) OrElse (playdirection = 0 AndAlso Not [pause]) Then
        ' Disrupt and resynchronise samples
        resetsamples
      End If
      ' Use this for next next change
      If Not playdirection = 0 Then playlastdirection = playdirection
    End If
    ' Unlock
    internalhandle.Set
  End Sub
  ''' <summary>
  ''' playchange makes the next pass with queued samples rebase starttime, so the new speed scales
  ''' time from the current position rather than from the old start. The denominator divides elapsed
  ''' time and must not be zero.
  ''' </summary>
  Public Sub SetSpeed(ByVal numerator As Integer, ByVal denominator As Integer)
    internalhandle.WaitOne
    ' Check whether speed has actually changed
    If numerator <> playspeednumerator OrElse denominator <> playspeeddenominator Then
      ' Speed has changed
      playspeednumerator = numerator
      playspeeddenominator = denominator
      ' Shift rebase time
      playchange = True
    End If
    ' Unlock
    internalhandle.Set
  End Sub
  Public Sub InsertSample(ByVal sample As MediaSample)
    ' Check if it is a stop request
    If renderstop = 1 Then Exit Sub
    ' Add the sample into the list
    Dim overflow As Boolean
    internalhandle.WaitOne
    If samplesyncstatus = 0 AndAlso Not cCommon.IsKeyFrame(sample.mediasubtype) Then
      ' Non synchronised and not a key frame
      internalhandle.Set
      Exit Sub
    End If
    ' Set as synchronised even if no checking done
    samplesyncstatus = 1
    ' Check for overflow when samples arrive into disorder
    If samplequeue.Count > 0 Then
      ' Compare against the last added frame
      If playdirection = 0 Then
        ' Stopped, a third sample overflows, so at most two frames wait for the freeze.
        If samplequeue.Count > 1 Then
          overflow = True
        End If
      Else
        ' Compared with the queue head, the oldest queued sample: with samples one mediainterval
        ' apart, the third is two intervals from the head and overflows, so while playing the
        ' queue holds about two samples.
        If Math.Abs(sample.absolutetimestamp - samplequeue.Peek.absolutetimestamp) >= mediathreshold Then
          overflow = True
        End If
      End If
    End If
    If overflow Then
      ' Overflow comparison occurred, reset the samples then because for linear, the current sample in only frame, in shuttle, continuing frames
      samplesyncstatus = 0
      internalhandle.Set
      Exit Sub
    End If
    ' Add sample to queue
    samplequeue.Enqueue(sample)
    ' The render pass rebases on this value and treats zero as no sample.
    sampletime = sample.absolutetimestamp
    internalhandle.Set
  End Sub
  ''' <summary>
  ''' A positive lockinterval clears the queue, queues this item and drops later items stamped
  ''' within lockinterval * 10000 of it; the first item outside that window lifts the lock. Example:
  ''' timestamp 5000000 with lockinterval 100 gives a window from 4000000 to 6000000. The lock
  ''' applies only while lockfirsttimestamp is positive, and the size check runs before it.
  ''' </summary>
  Public Sub InsertObjectData(ByVal data As ObjectData, Optional ByVal lockinterval As Integer = 0)
    ' How far in the past to lock for preventing data overlap
    ' Check if it is a stop request
    If renderstop = 1 Then Exit Sub
    ' Add data to the queue
    internalhandle.WaitOne
    ' Check whether it is request to reset and lock
    If lockinterval > 0 Then
      ' Lock inserts
      objectdataqueue.Clear
      ' Set the locking interval
      lockfirsttimestamp = data.absolutetimestamp - (lockinterval * 10000)
      locklasttimestamp = data.absolutetimestamp + (lockinterval * 10000)
    Else
      ' Check if there is room in the queue
      ' Check for overflow on queue
      If objectdataqueue.Count >= MAXQUEUESIZE Then
        ' Overflow occurred
        internalhandle.Set
        Exit Sub
      End If
      ' Check if data is locked
      If lockfirsttimestamp > 0 Then
        ' Check data against locks
        If data.absolutetimestamp >= lockfirsttimestamp AndAlso data.absolutetimestamp <= locklasttimestamp Then
          ' Ignore content until end of locking interval is over
          internalhandle.Set
          Exit Sub
        Else
          ' Unlock as data now reached beyond the lock
          lockfirsttimestamp = 0
          locklasttimestamp = 0
        End If
      End If
    End If
    ' Add sample to queue
    objectdataqueue.Enqueue(data)
    internalhandle.Set
  End Sub
  Public Sub ClearObjectData()
    internalhandle.WaitOne
    objectdataqueue.Clear
    internalhandle.Set
  End Sub
  Private Sub resettimes(ByVal sampletime As Long)
    ' Track start and current time
    starttime = globaltimer.GetRelativeTimeStamp
    currenttime = starttime
    differencetime = currenttime - sampletime
  End Sub
  ''' <summary>
  ''' The caller must hold internalhandle. A sampletime of 0 halts rebasing and object data output
  ''' until a new sample arrives, and sync 0 requires the next queued sample to be a key frame.
  ''' </summary>
  Private Sub resetsamples()
    samplequeue.Clear
    sampletime = 0
    samplesyncstatus = 0
    objectdataqueue.Clear
  End Sub
  Private Sub renderthreadwork()
    ' The thread will run until a stop event instance is triggered
    Dim sample As MediaSample
    Dim data As ObjectData
    Dim resetneeded As Boolean
    ' Loop while work is expected to be done
    Do While renderstop <> 1
      ' Reset location holders
      sample = Nothing
      data = Nothing
      ' Get exclusive access
      internalhandle.WaitOne
      ' Do actual work here within lock time
      If Not playpaused Then
        If samplequeue.Count > 0 OrElse objectdataqueue.Count > 0 Then
          ' Make sure sample time available
          If sampletime > 0 Then
            ' Check whether reset should occur
            If playchange OrElse resetflag Then
              ' If there are samples
              If samplequeue.Count > 0 Then
                ' Reset time tracking, if reset is True, time tracking changes are not incorporated into the samples
                resettimes(sampletime)
                ' Shift rebase time is False, because as the samaple is the FIRST sample in the list that is used to move the time
                ' Reset changed
                playchange = False
                ' Reset being reset
                resetflag = False
              End If
            End If
            ' Check if running
            If Not playpaused Then
              ' Check where pause not active and playing forward or reverse
              If playdirection <> 0 Then
                ' Calculate current time
                Dim addition As Long = (globaltimer.GetRelativeTimeStamp - starttime) * playspeednumerator
                ' In VB the / operator divides as floating point and the result is rounded back to
                ' Long. Example: elapsed 1000000 at speed 3/2 gives 3000000 / 2 = 1500000.
                addition = addition / playspeeddenominator
                ' Find out whether forward or reverse
                If playdirection = 1 Then
                  currenttime = starttime + addition
                Else
                  currenttime = starttime - addition
                End If
              End If
            End If
          End If
        End If
        ' Check if there is anything to render
        If samplequeue.Count > 0 Then
          ' Get the next sample time and check it against the actual system time
          Select Case playdirection
            ' Dequeued without timing so the last frame shows as a freeze.
            Case 0
              ' Get the last sample for displaying an image freeze
              sample = samplequeue.Dequeue
            Case 1
              ' Going forward
              Dim sampletimestamp As Long = samplequeue.Peek.absolutetimestamp + differencetime + mediainterval
              resetneeded = False
              ' Check if the difference between the leading sample and now is larger than can be reasonably expected
              If sampletimestamp > currenttime + mediainterval Then
                resettimes(samplequeue.Peek.absolutetimestamp)
                resetneeded = True
              End If
              If sampletimestamp < currenttime - mediainterval Then
                resettimes(samplequeue.Peek.absolutetimestamp)
                resetneeded = True
              End If
              If resetneeded Then
                sampletimestamp = samplequeue.Peek.absolutetimestamp + differencetime + mediainterval
              End If
              ' Check against the current time
              If currenttime >= sampletimestamp Then
                ' Dequeue a sample for retrieval
                sample = samplequeue.Dequeue
              End If
            Case -1
              ' Reverse mirrors forward: currenttime runs down from starttime, so an item is due
              ' once currenttime falls to timestamp + differencetime - mediainterval.
              Dim sampletimestamp As Long = samplequeue.Peek.absolutetimestamp + differencetime - mediainterval
              resetneeded = False
              ' Check if the difference between the leading sample and now is larger than can be reasonably expected
              If sampletimestamp < currenttime - mediainterval Then
                resettimes(samplequeue.Peek.absolutetimestamp)
                resetneeded = True
              End If
              If sampletimestamp > currenttime + mediainterval Then
                resettimes(samplequeue.Peek.absolutetimestamp)
                resetneeded = True
              End If
              If resetneeded Then
                sampletimestamp = samplequeue.Peek.absolutetimestamp + differencetime - mediainterval
              End If
              ' Check against the current time
              If currenttime <= sampletimestamp Then
                ' Dequeue a sample for retrieval
                sample = samplequeue.Dequeue
              End If
          End Select
        End If
        ' Check if there is anything to render
        If objectdataqueue.Count > 0 AndAlso sampletime > 0 Then
          ' Check object time
          Select Case playdirection
            Case 0
              data = objectdataqueue.Dequeue
            Case 1
              ' Get the next sample time and check it against the actual system time
              If currenttime >= objectdataqueue.Peek.absolutetimestamp + differencetime + mediainterval Then
                ' Set next sample to render
                data = objectdataqueue.Dequeue
              End If
            Case -1
              ' Get the next sample time and check it against the actual system time
              If currenttime <= objectdataqueue.Peek.absolutetimestamp + differencetime - mediainterval Then
                ' Set next sample to render
                data = objectdataqueue.Dequeue
              End If
          End Select
        End If
      End If
      ' Set a reset in case all samples
      If samplequeue.Count = 0 AndAlso Not playdirection = 0 Then resetflag = True
      ' Free the lock
      internalhandle.Set
      ' Render the sample if available
      If sample IsNot Nothing Then
        RaiseEvent RenderVideoSample(sample)
      End If
      ' Render the data if available
      If data IsNot Nothing Then
        RaiseEvent RenderObjectData(data)
      End If
      ' Wait for the resolution time to expire on the thread if nothing rendered
      If sample Is Nothing Then
        If data Is Nothing Then
          globaltimer.WaitExact(WAITRESOLUTION)
        End If
      End If
    Loop
  End Sub
  ''' <summary>
  ''' The render thread also sets this whenever the sample queue empties while playing, so playback
  ''' rebases once samples return.
  ''' </summary>
  Private Sub resettimercallback(ByVal state As Object)
    ' Set reset flag
    resetflag = True
  End Sub
End Class
