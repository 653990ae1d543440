' Draws a horizontal recording timeline centred on AbsoluteTime, with one bar per row marking
' where recordings and event-flagged recordings exist, plus protection intervals, event and
' bookmark markers, a selection band and time labels. SetRow passes a row's RecordRow data to a
' thread-pool worker (createstatunit), which packs it into per-30-second bit arrays and posts the
' result back to the UI thread (showstatunit). There, a per-row generation counter in
' storedcontext drops any result that a later SetRow or Clear has replaced. SetEventStore and
' SetBookmarkStore collect server batches in build stores and publish them to the main stores that
' paintrecordings reads. A resolution change must run updateresolution1 before updateresolution2,
' because the latter uses the bar width and span set by the former. paintrecordings then records
' the painted markers that the hover timer hit-tests for tooltips.
Imports atsobservercommon.ats
Imports atscommon
Imports atsobservercommon
Imports telmevia

''' <summary>
''' Dragging with the left button pans the timeline, the wheel steps through eight fixed
''' resolutions, a double-click resets the selection, and resting the pointer on a painted marker
''' shows a tooltip on the host form.
''' </summary>
Public Class RecordingsViewer
    Inherits telmevia.SkinUserControl

#Region "CONSTANTS:"
    ''' <summary>
    ''' Drag panning drops any move that would put AbsoluteTime before MINDATE or after MAXDATE.
    ''' </summary>
    Private Const MINDATE As DateTime = #1/1/2000#
    Private Const MAXDATE As DateTime = #1/1/5000#
    ''' <summary>
    ''' Size of every per-row array, so row indexes passed to SetRow and the row count passed to
    ''' SetMode must stay within it.
    ''' </summary>
    Private Const MAXMODE As Integer = 9
    ''' <summary>
    ''' Seconds per statistics slot: a minute holds 2 slots, an hour 120 and a day 2880. It is also
    ''' the finest resolution span.
    ''' </summary>
    Private Const SUBATOMDIVISOR As Integer = 30
#End Region

#Region "EVENTS:"
    Public Event AbsoluteTimeChanged(ByVal absolutetime As DateTime)
    Public Event ResolutionChanged()
    Public Event FilterEvent(ByVal deviceevent As ReplayEvent, ByVal header As String)
    Public Event FilterBookmark(ByVal devicebookmark As ReplayBookmark, ByVal header As String)
#End Region

#Region "INTERNAL TYPES:"
    ''' <summary>
    ''' Per-row statistics built by createstatunit, with one bit per 30-second slot from firstday
    ''' through lastday. mediabuffer marks recorded media and eventbuffer marks slots also flagged
    ''' with events. A bit index is days since firstday * 2880 + hour * 120 + slot within the hour.
    ''' </summary>
    Private Class RecordUnit
        ''' <summary>
        ''' firstday and lastday use the packed day format that getdaydate reads: year &lt;&lt; 16,
        ''' month &lt;&lt; 8, then the day.
        ''' </summary>
        Public firstday As Integer
        Public lastday As Integer
        Public daycount As Integer
        Public mediabuffer As BitArray
        Public eventbuffer As BitArray
        ''' <summary>
        ''' When set and not local, paintrecordings converts each cell start with
        ''' FromLocaltoTimeZone before looking up bits.
        ''' </summary>
        Public zoneinfo As atscommon.TimeZoneInfo
    End Class

    ''' <summary>
    ''' Work item passed from SetRow to the worker. context is the generation number that
    ''' showstatunit compares with storedcontext(index).
    ''' </summary>
    Private Class RecordState
        Public index As Integer
        Public context As Long
        Public localrows() As RecordRow
        Public zoneinfo As atscommon.TimeZoneInfo
    End Class
#End Region

#Region "PROPERTIES:"
    ''' <summary>
    ''' Every date/position conversion and the visible window are measured from this value.
    ''' </summary>
    Private absolutetimeproperty As DateTime = Now
    Public Property AbsoluteTime() As DateTime
        Get
            Return Me.absolutetimeproperty
        End Get
        Set(ByVal value As DateTime)
            Me.absolutetimeproperty = value
            ' Refresh repaints synchronously, so markers and the hover lists follow the new time
            ' before the setter returns.
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Controls only the event and bookmark markers; media bars and protection intervals are drawn
    ''' either way.
    ''' </summary>
    Private showeventsproperty As Boolean
    Public Property ShowEvents() As Boolean
        Get
            Return showeventsproperty
        End Get
        Set(ByVal value As Boolean)
            showeventsproperty = value
            Me.Invalidate()
        End Set
    End Property
#End Region

#Region "PUBLIC:"

    ''' <summary>
    ''' A null context or a system version below the one built here leaves compatallowtipbuttons
    ''' False, so tooltips get no filter callback. A null context also makes paintrecordings skip
    ''' protection intervals and source colours.
    ''' </summary>
    Public Sub SetContext(ByVal context As MasterAdminContext)
        Me.admincontext = context
        compatallowtipbuttons = True
        If admincontext Is Nothing OrElse admincontext.systemversion.CompareTo(New PlatformVersion(23, 1, 1)) < 0 Then compatallowtipbuttons = False
    End Sub

    Public Function GetResolution() As TimeSpan
        Return resolutiontimespan
    End Function
    Public Function GetResolutionIndex() As Integer
        Return resolutionindex
    End Function

    ''' <summary>
    ''' Valid only after updateresolution2 has run against a non-zero Width.
    ''' </summary>
    Public Function GetSecondsPerPixel() As Double
        Return secondsperpixel
    End Function

    ''' <summary>
    ''' Only the eight spans listed in mousewheelhandler update resolutionindex, intervaltimespan
    ''' and dateformat; any other span changes the span and bar widths but keeps the earlier values
    ''' of those three.
    ''' </summary>
    Public Sub SetResolution(ByVal resolution As TimeSpan)
        updateresolution1(resolution)
        updateresolution2()
        Me.Refresh()
        RaiseEvent ResolutionChanged()
    End Sub

    ''' <summary>
    ''' Incrementing storedcontext makes showstatunit discard any worker result still in flight for
    ''' a row. A servercontext of -1 stops protection intervals from being looked up for it.
    ''' </summary>
    Public Sub Clear(ByVal clearcontext As Boolean)
        Dim i As Integer
        For i = 0 To MAXMODE - 1
            Me.storedstatistics(i) = Nothing
            Me.storedcontext(i) += 1
            Me.storedservercontext(i) = -1
            Me.storeddeviceid(i) = 0
        Next
        ' With clearcontext the build stores are emptied as well, so a batch sequence in progress
        ' must restart with the clear bit.
        If clearcontext Then
            Me.buildeventstore.Clear()
            Me.buildbookmarkstore.Clear()
            Me.maineventstore.Clear()
            Me.mainbookmarkstore.Clear()
        End If
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Number of rows painted. It must not exceed MAXMODE, because paintrecordings reads the
    ''' per-row arrays up to storedmode - 1.
    ''' </summary>
    Public Sub SetMode(ByVal mode As Integer)
        Me.storedmode = mode
    End Sub
    ''' <summary>
    ''' Records the row's server and device, keeps only the rows for that device, and queues them
    ''' for background conversion. The result appears only once showstatunit accepts it.
    ''' </summary>
    Public Sub SetRow(ByVal index As Integer, ByVal servercontext As Short, ByVal deviceid As Short, ByVal recordrows() As RecordRow, ByVal zoneinfo As atscommon.TimeZoneInfo)
        ' Bumped before any early exit, so an older worker for this row can no longer publish its
        ' result.
        storedcontext(index) += 1
        Me.storedservercontext(index) = servercontext
        Me.storeddeviceid(index) = deviceid
        If recordrows.Length = 0 Then Exit Sub
        Dim localrows() As RecordRow, localcount As Integer, i As Integer
        ReDim localrows(recordrows.Length - 1)
        For i = 0 To recordrows.Length - 1
            ' The kept rows must be in day order, because createstatunit takes the first and last
            ' as the day range.
            If recordrows(i).rowdeviceid <> deviceid Then Continue For
            localrows(localcount) = recordrows(i) : localcount += 1
        Next
        ' With no matching row this yields an empty array, and the method returns below without
        ' queuing work.
        ReDim Preserve localrows(localcount - 1)
        If localrows.Length = 0 Then Exit Sub
        Dim recordstate As New RecordState
        recordstate.index = index : recordstate.context = Me.storedcontext(index) : recordstate.localrows = localrows : recordstate.zoneinfo = zoneinfo
        ' createstatunit builds the bit arrays off the UI thread and posts the finished unit back
        ' through BeginInvoke.
        Threading.ThreadPool.QueueUserWorkItem(Sub() createstatunit(recordstate))
    End Sub

    Public Sub ExternalMouseWheel(ByVal e As MouseEventArgs)
        mousewheelhandler(e)
    End Sub

    Public Sub UpdateProtection()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Returns the visible window as UTC DateTime ticks, not FILETIME, running from half the
    ''' visible span before AbsoluteTime to half after it.
    ''' </summary>
    Public Sub GetReplayRange(ByRef starttimestamp As Long, ByRef stoptimestamp As Long)
        Dim startdate As DateTime = absolutetimeproperty.Subtract(halftotaltimespan)
        Dim stopdate As DateTime = absolutetimeproperty.Add(halftotaltimespan)
        starttimestamp = startdate.ToUniversalTime.Ticks
        stoptimestamp = stopdate.ToUniversalTime.Ticks
    End Sub

    ''' <summary>
    ''' Returns the pixel positions of the selection edges, unclamped and in stored order. With no
    ''' active selection both are the centre; for example, Width 800 gives 400 and 400.
    ''' </summary>
    Public Sub GetSelectionRange(ByRef startvalue As Integer, ByRef stopvalue As Integer)
        If Not selectionactive Then
            startvalue = Me.Width / 2
            stopvalue = startvalue
            Exit Sub
        End If
        startvalue = getpositionfordate(selectionstartdate)
        stopvalue = getpositionfordate(selectionstopdate)
    End Sub

    ''' <summary>
    ''' Outputs are left untouched when no selection is active. Values are FILETIME ordered so start
    ''' &lt;= stop even after the edges cross, and ToFileTime on the already-UTC value matches
    ''' ToFileTimeUtc.
    ''' </summary>
    Public Sub GetSelectionInterval(ByRef starttimestamp As Long, ByRef stoptimestamp As Long)
        If selectionactive Then
            Dim starttime As Long = selectionstartdate.ToUniversalTime.ToFileTimeUtc
            Dim stoptime As Long = selectionstopdate.ToUniversalTime.ToFileTime
            starttimestamp = Math.Min(starttime, stoptime)
            stoptimestamp = Math.Max(starttime, stoptime)
        End If
    End Sub

    Public Function GetSelectionStart() As DateTime
        Return selectionstartdate
    End Function

    Public Function GetSelectionStop() As DateTime
        Return selectionstopdate
    End Function

    'Eventstore format: SortedList<short, SortedList<short, List<ReplayEvent>>>, Servercontext, Condition, List<ReplayEvents>()
    Private buildeventstore As New SortedList(Of Short, SortedList(Of Short, List(Of ReplayEvent)))
    'Reference = deviceid, servercontext, Condition, List<ReplayEvents>()
    Private buildbookmarkstore As New SortedList(Of Short, SortedList(Of Short, List(Of ReplayBookmark)))
    'Reference = deviceid, servercontext, Condition, List<ReplayEvents>()
    Private maineventstore As New SortedList(Of Short, SortedList(Of Short, List(Of ReplayEvent)))
    'Reference = deviceid, servercontext, Condition, List<ReplayEvents>()
    Private mainbookmarkstore As New SortedList(Of Short, SortedList(Of Short, List(Of ReplayBookmark)))
    Private paintedeventlist As New List(Of ReplayEvent) 'lista degli eventi attualmente vivibili proveniente dal MOUSEMOVE per il tooltip...
    Private paintedbookmarklist As New List(Of ReplayBookmark) 'lista dei bookmark attualmente vivibili proveniente dal MOUSEMOVE per il tooltip...
    ''' <summary>
    ''' Restarted on every mouse move, so it ticks only after the pointer has rested for the system
    ''' hover time.
    ''' </summary>
    Private hovertimer As New Timer With {.Interval = SystemInformation.MouseHoverTime, .Enabled = False}

    'SERVER
    Public Sub SetEventStore(ByVal servercontext As Short, ByVal devicedictionary As Dictionary(Of Short, Object), ByVal eventstore As SortedList(Of Short, List(Of ReplayEvent)), ByVal status As Integer)
        ' Bit 0 of status starts fresh lists for every device key in the batch. A status of 2 or 3
        ' publishes the accumulated table, so 3 clears and publishes in one call and 1 clears
        ' without publishing.
        Dim clearstore As Boolean = (status And 1) = 1
        Dim isfinal As Boolean = (status >> 1) = 1
        Dim buildservertable As SortedList(Of Short, List(Of ReplayEvent)) = Nothing
        ' Build tables are kept per server context, so batches from different servers accumulate
        ' independently.
        If Not buildeventstore.TryGetValue(servercontext, buildservertable) Then buildservertable = New SortedList(Of Short, List(Of ReplayEvent)) : buildeventstore.Add(servercontext, buildservertable)
        Dim evententry As List(Of ReplayEvent) = Nothing
        For Each keyvaluepair As KeyValuePair(Of Short, List(Of ReplayEvent)) In eventstore
            Dim key As Short = keyvaluepair.Key
            ' Without the clear bit, each key must already exist from an earlier clearing batch,
            ' since the indexer lookup fails on a missing key. With the bit, lists are created
            ' even for keys that the filter below rejects, which leaves them empty.
            If clearstore Then evententry = New List(Of ReplayEvent) : buildservertable(key) = evententry Else evententry = buildservertable(key)
            ' An empty device dictionary accepts every device.
            If devicedictionary.Count = 0 OrElse devicedictionary.ContainsKey(key) Then evententry.AddRange(keyvaluepair.Value)
        Next
        ' The main table receives the same List instances as the build table, so later batches
        ' sent without the clear bit append to lists that paintrecordings already shows.
        If isfinal Then
            Dim mainservertable As SortedList(Of Short, List(Of ReplayEvent)) = Nothing
            If Not maineventstore.TryGetValue(servercontext, mainservertable) Then mainservertable = New SortedList(Of Short, List(Of ReplayEvent)) : maineventstore.Add(servercontext, mainservertable)
            ' Clearing first removes devices that are absent from the finished build.
            mainservertable.Clear()
            For Each keyvaluepair As KeyValuePair(Of Short, List(Of ReplayEvent)) In buildservertable
                mainservertable.Add(keyvaluepair.Key, keyvaluepair.Value)
            Next
            Me.Refresh()
        End If
    End Sub

    'SERVER
    Public Sub SetBookmarkStore(ByVal servercontext As Short, ByVal devicedictionary As Dictionary(Of Short, Object), ByVal bookmarkstore As SortedList(Of Short, List(Of ReplayBookmark)), ByVal status As Integer)
        ' Follows the protocol of SetEventStore: bit 0 of status restarts the per-device lists,
        ' and status 2 or 3 publishes them.
        Dim clearstore As Boolean = (status And 1) = 1
        Dim isfinal As Boolean = (status >> 1) = 1
        Dim buildservertable As SortedList(Of Short, List(Of ReplayBookmark)) = Nothing
        If Not buildbookmarkstore.TryGetValue(servercontext, buildservertable) Then buildservertable = New SortedList(Of Short, List(Of ReplayBookmark)) : buildbookmarkstore.Add(servercontext, buildservertable)
        Dim bookmarkentry As List(Of ReplayBookmark) = Nothing
        For Each keyvaluepair As KeyValuePair(Of Short, List(Of ReplayBookmark)) In bookmarkstore
            Dim key As Short = keyvaluepair.Key
            ' Without the clear bit the key must already be present in the build table, since the
            ' indexer lookup fails otherwise.
            If clearstore Then bookmarkentry = New List(Of ReplayBookmark) : buildservertable(key) = bookmarkentry Else bookmarkentry = buildservertable(key)
            If devicedictionary.Count = 0 OrElse devicedictionary.ContainsKey(key) Then bookmarkentry.AddRange(keyvaluepair.Value)
        Next
        ' Publishing hands over the build lists themselves, and Clear beforehand drops devices
        ' that are no longer in the build.
        If isfinal Then
            Dim mainservertable As SortedList(Of Short, List(Of ReplayBookmark)) = Nothing
            If Not mainbookmarkstore.TryGetValue(servercontext, mainservertable) Then mainservertable = New SortedList(Of Short, List(Of ReplayBookmark)) : Me.mainbookmarkstore.Add(servercontext, mainservertable)
            mainservertable.Clear()
            For Each keyvaluepair As KeyValuePair(Of Short, List(Of ReplayBookmark)) In buildservertable
                mainservertable.Add(keyvaluepair.Key, keyvaluepair.Value)
            Next
            Me.Refresh()
        End If
    End Sub

    Public Sub ResetSelection()
        resetselectioncore()
    End Sub

    ''' <summary>
    ''' The pixel overloads turn the selection on first, with both edges at the centre. The DateTime
    ''' overloads below only store the date and leave selectionactive unchanged.
    ''' </summary>
    Public Sub UpdateSelectionStart(ByVal value As Integer)
        If Not selectionactive Then activateselection()
        selectionstartdate = getdateforposition(value)
        Me.Refresh()
    End Sub

    Public Sub UpdateSelectionStart(ByVal value As DateTime)
        selectionstartdate = value
        Me.Refresh()
    End Sub

    Public Sub UpdateSelectionStop(ByVal value As Integer)
        If Not selectionactive Then activateselection()
        selectionstopdate = getdateforposition(value)
        Me.Refresh()
    End Sub

    Public Sub UpdateSelectionStop(ByVal value As DateTime)
        selectionstopdate = value
        Me.Refresh()
    End Sub
#End Region

#Region "OVERRIDES:"
    ''' <summary>
    ''' Skipped before the handle exists, since OnHandleCreated calls it again. barintervalwidth
    ''' stays zero until updateresolution1 has set the bar widths that updateresolution2 divides by.
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        If Not Me.IsHandleCreated Then Exit Sub
        MyBase.OnSizeChanged(e)
        If Me.barintervalwidth = 0 Then Exit Sub
        updateresolution2()
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        Me.OnSizeChanged(e)
        ' The host must be the skinned form, because hovertimertickhandler shows tooltips through
        ' it.
        host = FindForm()
        Me.Refresh()
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As MouseEventArgs)
        MyBase.OnMouseWheel(e)
        mousewheelhandler(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Left button starts a drag, and mouseshiftreference is the x that the next move is
            ' measured from.
            mouseshiftflag = True : mouseshiftreference = e.X
            Me.Cursor = Cursors.SizeWE
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            mouseshiftflag = False
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private mousemovepoint As Point
    Private mousehoverpoint As Point
    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        ' Repeated events at the same point are ignored, so they neither restart the hover timer
        ' nor pan.
        If e.Location = mousemovepoint Then Exit Sub
        mousemovepoint = e.Location
        ' Disabling then enabling restarts the hover countdown.
        Me.hovertimer.Enabled = False
        Me.hovertimer.Enabled = True
        If Not mouseshiftflag Then Exit Sub
        Dim shift As Integer = e.X - Me.mouseshiftreference
        ' Dragging right moves AbsoluteTime earlier. For example, at 45 s per pixel a 10 px drag
        ' to the right subtracts 450 s.
        Dim seconds As Double = -shift * Me.secondsperpixel
        Dim shifteddate As DateTime = Me.absolutetimeproperty.AddSeconds(seconds)
        ' A rejected move keeps the old reference, so the next move is measured from the last
        ' accepted x.
        If shifteddate.CompareTo(MINDATE) < 0 OrElse shifteddate.CompareTo(MAXDATE) > 0 Then Exit Sub
        Me.absolutetimeproperty = shifteddate : Me.mouseshiftreference = e.X
        RaiseEvent AbsoluteTimeChanged(shifteddate)
        Me.Refresh()
    End Sub

    Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
        MyBase.OnDoubleClick(e)
        ' Restores the default selection band rather than hiding it.
        resetselectioncore()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim bgbrush As New SolidBrush(Me.BackColor)
        e.Graphics.FillRectangle(bgbrush, 0, 0, Me.Width, Me.Height)
        bgbrush.Dispose()
        ' paintrecordings draws over this background fill and rebuilds the hover lists on every
        ' paint.
        paintrecordings(e)
    End Sub
#End Region

#Region "PRIVATE ROUTINES:"
    Private storedmode As Integer
    ''' <summary>
    ''' Slot i holds row i's statistics and is replaced only by showstatunit on the UI thread.
    ''' </summary>
    Private storedstatistics(MAXMODE - 1) As RecordUnit
    ''' <summary>
    ''' Generation counter per row, bumped by SetRow and Clear and compared by showstatunit.
    ''' </summary>
    Private storedcontext(MAXMODE - 1) As Long
    ''' <summary>
    ''' -1 marks a row with no server; paintrecordings then skips protection intervals for it.
    ''' </summary>
    Private storedservercontext(MAXMODE - 1) As Short
    Private storeddeviceid(MAXMODE - 1) As Short

    ''' <summary>
    ''' Selection edges are stored as dates, so they move with the timeline as it pans or zooms. The
    ''' stop date may come before the start date.
    ''' </summary>
    Private selectionactive As Boolean : Private selectionstartdate As DateTime : Private selectionstopdate As DateTime

    Private mouseshiftflag As Boolean
    Private mouseshiftreference As Integer

    ''' <summary>
    ''' Time covered by one labelled interval of barbasewidth pixels.
    ''' </summary>
    Private resolutiontimespan As TimeSpan
    Private resolutionindex As Integer 'Index relativo al valore di risoluzione estratto
    Private barbasewidth As Integer 'Larghezza base (px) di un intervallo di risoluzione
    Private barintervalwidth As Integer 'Larghezza (px) di un singolo intervallo in risoluzione
    Private barintervalcount As Integer 'Numero degli intervalli di risoluzione in un intervallo di risoluzione
    ''' <summary>
    ''' The label format follows the span: seconds at 30 s, hours and minutes up to 12 h, and day
    ''' and month for 1 and 7 days.
    ''' </summary>
    Private dateformat As String

    Private timeintervals As Double 'Baricentro intorno al valore centrale
    Private halftotaltimespan As TimeSpan 'Scostamento totale tra l'inizio e la fine dell'area visibile
    Private intervaltimespan As TimeSpan 'Salto temporale da un baricentro al successivo...
    Private secondsperpixel As Double 'Livello di zoom attuale (quanti secondi corrispondono ad un pixel di schermo)
    Private host As telmevia.fSkin
    Private deviationtimespan As TimeSpan 'Scostamento tra la posizione teorica dell'orologio e la sua posizione attuale, durante eventuali slide dovuti ad EVENTOMOUSESHIFT
    Private admincontext As MasterAdminContext
    ''' <summary>
    ''' Set by SetContext and checked when a tooltip decides whether to pass its filter callback.
    ''' </summary>
    Private compatallowtipbuttons As Boolean

    ''' <summary>
    ''' Moves one step through the eight-entry resolution table. A negative delta zooms out toward 7
    ''' days and a positive delta zooms in toward 30 seconds; neither end is passed.
    ''' </summary>
    Private Sub mousewheelhandler(ByVal e As MouseEventArgs)
        If e.Delta = 0 Then Exit Sub
        Dim resolutionstepindex As Integer
        If e.Delta < 0 Then
            If Me.resolutionindex = 8 - 1 Then Exit Sub
            resolutionstepindex = Me.resolutionindex + 1
        End If
        If e.Delta > 0 Then
            If Me.resolutionindex = 0 Then Exit Sub
            resolutionstepindex = Me.resolutionindex - 1
        End If
        Dim resolution As TimeSpan
        ' For example, at index 3 (1 hour) a wheel-down selects index 4 (6 hours) and
        ' SetResolution repaints.
        Select Case resolutionstepindex
            Case 0 : resolution = New TimeSpan(0, 0, SUBATOMDIVISOR)
            Case 1 : resolution = New TimeSpan(0, 2, 0)
            Case 2 : resolution = New TimeSpan(0, 10, 0)
            Case 3 : resolution = New TimeSpan(1, 0, 0)
            Case 4 : resolution = New TimeSpan(6, 0, 0)
            Case 5 : resolution = New TimeSpan(12, 0, 0)
            Case 6 : resolution = New TimeSpan(1, 0, 0, 0)
            Case 7 : resolution = New TimeSpan(7, 0, 0, 0)
        End Select
        Me.SetResolution(resolution)
    End Sub

    ''' <summary>
    ''' Derives the index, the sub-interval step and the label format from the span, then the pixel
    ''' widths. For example, 1 hour gives index 3 and 6-minute steps, ten to each labelled interval.
    ''' </summary>
    Private Sub updateresolution1(ByVal resolution As TimeSpan) 'Utilizzare questo codice parallelamente con SELECTTIMEINTERVALROLE
        Me.resolutiontimespan = resolution
        Dim totalminutes As Double = resolutiontimespan.TotalMinutes
        ' TotalMinutes below 1 covers the 30-second span; the other tests need exact minute
        ' counts.
        If totalminutes < 1 Then Me.resolutionindex = 0 : Me.intervaltimespan = New TimeSpan(0, 0, 15) : Me.dateformat = "H:mm:ss"
        If totalminutes = 2 Then Me.resolutionindex = 1 : Me.intervaltimespan = New TimeSpan(0, 0, SUBATOMDIVISOR) : Me.dateformat = "H:mm"
        If totalminutes = 10 Then Me.resolutionindex = 2 : Me.intervaltimespan = New TimeSpan(0, 1, 0) : Me.dateformat = "H:mm"
        If totalminutes = 60 Then Me.resolutionindex = 3 : Me.intervaltimespan = New TimeSpan(0, 6, 0) : Me.dateformat = "H:mm"
        If totalminutes = 360 Then Me.resolutionindex = 4 : Me.intervaltimespan = New TimeSpan(0, 36, 0) : Me.dateformat = "H:mm"
        If totalminutes = 720 Then Me.resolutionindex = 5 : Me.intervaltimespan = New TimeSpan(0, 72, 0) : Me.dateformat = "H:mm"
        If totalminutes = 1440 Then Me.resolutionindex = 6 : Me.intervaltimespan = New TimeSpan(0, 144, 0) : Me.dateformat = "d.M"
        If totalminutes = 10080 Then Me.resolutionindex = 7 : Me.intervaltimespan = New TimeSpan(0, 1008, 0) : Me.dateformat = "d.M"
        totalminutes = resolutiontimespan.TotalMinutes
        ' In each case barintervalcount times intervaltimespan equals the span: 2 x 15 s, 4 x 30
        ' s, or 10 x one tenth.
        If totalminutes < 1 Then barintervalcount = 2 Else If totalminutes = 2 Then barintervalcount = 4 Else barintervalcount = 10
        'Qui assume la dimensione in pixel che va assegnata all'intervallo generico
        barbasewidth = 80 * Skin.monitordpixfactor
        ' Rounding down to a multiple of 20 makes the width divisible by 2, 4 and 10, so
        ' barintervalwidth comes out exact. For example, a horizontal factor of 1.1 gives 88,
        ' which rounds down to 80, giving 8 px cells for tenfold spans.
        barbasewidth = (barbasewidth \ 20) * 20
        'A seconda del numero di intervalli in un DOCKINTERVALO, calcola la dimensione degli intervalli interni...
        barintervalwidth = barbasewidth / barintervalcount
    End Sub

    ''' <summary>
    ''' Recomputes the visible window from Width: timeintervals labelled intervals fit across, with
    ''' half on each side of the centre. For example, Width 800 and barbasewidth 80 give 10
    ''' intervals; with a 1-hour span the half span is 5 h and secondsperpixel is 36000 / 800 = 45.
    ''' </summary>
    Private Sub updateresolution2()
        Me.timeintervals = Me.Width / barbasewidth
        Me.halftotaltimespan = TimeSpan.FromMinutes(timeintervals / 2 * resolutiontimespan.TotalMinutes)
        Me.secondsperpixel = Me.halftotaltimespan.TotalSeconds * 2 / Me.Width
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread and touches only its own RecordUnit until BeginInvoke hands the
    ''' unit to the UI thread.
    ''' </summary>
    Private Sub createstatunit(ByVal statstate As RecordState)
        Dim recordstate As RecordState = statstate
        Dim recordunit As New RecordUnit : recordunit.zoneinfo = recordstate.zoneinfo
        recordunit.firstday = recordstate.localrows(0).rowday
        recordunit.lastday = recordstate.localrows(UBound(recordstate.localrows)).rowday
        Dim firstdate As DateTime = getdaydate(recordunit.firstday)
        Dim lastdate As DateTime = getdaydate(recordunit.lastday)
        ' The buffers cover every calendar day from the first row to the last, including days
        ' without a row, whose bits stay False. For example, rows two days apart give daycount 3
        ' and 8640 bits.
        Dim daycount As Integer = CInt(lastdate.Subtract(firstdate).TotalDays) + 1 : recordunit.daycount = daycount
        recordunit.mediabuffer = New BitArray(daycount * 24 * 60 * 2)
        recordunit.eventbuffer = New BitArray(daycount * 24 * 60 * 2)
        Dim daydelta As Integer, bitposition As Integer
        Dim shiftedhoursex As Byte, hexposition As Integer
        Dim divider As Integer
        Dim haselements As Boolean
        Dim hasevents As Boolean
        For index As Integer = 0 To UBound(recordstate.localrows)
            lastdate = getdaydate(recordstate.localrows(index).rowday)
            ' Bit offset of the first slot of this row's day.
            daydelta = lastdate.Subtract(firstdate).TotalDays * 24 * 60 * 2
            For hour As Integer = 0 To 23
                For hourex As Integer = 0 To 119
                    ' Extended rows store one hex digit per minute in hoursex(hour), two bits per
                    ' slot: the even slot uses the low pair and the odd slot the high pair. Any
                    ' non-zero pair marks media, and a pair of 2 or 3 also marks events. For
                    ' example, digit B (1011) gives 3 for the even slot and 2 for the odd one, so
                    ' both hold media with events.
                    If recordstate.localrows(index).rowextended Then
                        hexposition = hourex \ 2
                        shiftedhoursex = Convert.ToByte(recordstate.localrows(index).hoursex(hour)(hexposition), 16)
                        If Not hourex Mod 2 = 0 Then shiftedhoursex >>= 2 Else shiftedhoursex = shiftedhoursex And 3
                        haselements = (shiftedhoursex > 0)
                        hasevents = (CByte(shiftedhoursex >> 1) > 0)
                    Else
                        ' Plain rows keep one bitmask per hour with a bit for every 2 minutes, so
                        ' bit hourex \ 4 sets four slots alike (slot 9 reads bit 2). These rows
                        ' carry no event flags.
                        divider = hourex \ 4
                        haselements = (recordstate.localrows(index).hours(hour) And CUInt(1 << divider)) > 0
                        hasevents = False
                    End If
                    ' For example, day offset 2880 (second day), hour 1 and slot 10 give 2880 +
                    ' 120 + 10 = 3010.
                    bitposition = daydelta + hour * 60 * 2 + hourex
                    recordunit.mediabuffer.Set(bitposition, haselements)
                    recordunit.eventbuffer.Set(bitposition, hasevents)
                Next
            Next
        Next
        ' Without a handle BeginInvoke cannot post, so the result is dropped and the row keeps its
        ' earlier statistics.
        If Not Me.IsHandleCreated Then Exit Sub
        Me.BeginInvoke(Sub() Me.showstatunit(recordstate, recordunit))
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. A unit whose generation is older than the row's current storedcontext
    ''' comes from a replaced SetRow or a Clear and is discarded.
    ''' </summary>
    Private Sub showstatunit(ByVal statstate As RecordState, ByVal statunit As RecordUnit)
        Dim stathandle As Integer = statstate.index
        Dim statcontext As Long = statstate.context
        If statcontext < Me.storedcontext(stathandle) Then Exit Sub
        storedstatistics(stathandle) = statunit
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Classifies the slots from firstdate onward for one row: 0 means no media, 1 media, and 2
    ''' media with events. It counts one slot per 30 seconds of the span, at least one, and slots
    ''' outside the buffer count as empty.
    ''' </summary>
    Private Function containsmedia(ByVal index As Integer, ByVal firstdate As DateTime, ByVal lastdate As DateTime) As Integer
        If storedstatistics(index) Is Nothing Then Return 0
        Dim basedate As DateTime = getdaydate(storedstatistics(index).firstday)
        Dim refdate As New DateTime(firstdate.Year, firstdate.Month, firstdate.Day)
        Dim dd As Integer, dh As Integer, dx As Integer
        Call getatomicvalues(firstdate, dd, dh, dx)
        Dim startpic As Integer = refdate.Subtract(basedate).TotalDays * 24 * 60 * 2 + dh * 60 * 2 + dx
        Dim mindelta As Integer = Int(lastdate.Subtract(firstdate).TotalSeconds)
        If mindelta < SUBATOMDIVISOR Then mindelta = SUBATOMDIVISOR
        ' CInt rounds the slot count to the nearest whole number. For example, a 36-minute step
        ' gives 2160 s, or 72 slots.
        Dim stoppic As Integer = startpic + CInt(mindelta / SUBATOMDIVISOR) - 1
        Dim picount As Integer = storedstatistics(index).mediabuffer.Length
        Dim mediacount As Integer, eventcount As Integer
        For bitposition As Integer = startpic To stoppic
            If bitposition >= 0 AndAlso bitposition < picount Then
                If storedstatistics(index).mediabuffer(bitposition) Then mediacount += 1
                If storedstatistics(index).eventbuffer(bitposition) Then eventcount += 1
            End If
        Next
        ' Media counts when at least half the slots hold it, since a ratio of exactly 0.5 rounds
        ' up. For example, a 6-minute cell has 12 slots: 6 media slots give 1 and 5 give 0.
        Dim mediaratio As Integer = Math.Round((mediacount / (stoppic - startpic + 1)), MidpointRounding.AwayFromZero)
        Dim eventratio As Integer
        ' Events win when they appear in at least half as many slots as media. For example, 6
        ' media slots and 3 event slots give status 2.
        If mediaratio > 0 AndAlso eventcount > 0 AndAlso eventcount >= mediacount \ 2 Then eventratio = 1
        If mediaratio = 0 Then Return 0 Else If eventratio = 0 Then Return 1 Else Return 2
    End Function

    ''' <summary>
    ''' Returns the first label boundary for the current span after basedate. For example, with the
    ''' 30-second span 10:15:42 gives 10:16:00 and 10:15:12 gives 10:15:30; with the 10-minute span
    ''' 10:20:05 becomes 10:21 and then 10:30.
    ''' </summary>
    Private Function getreferencedate(ByVal basedate As DateTime) As DateTime
        Dim referencedate As DateTime
        ' The Integer conversion turns 0.5 minutes into 0, which the first branch catches.
        Dim totalminutes As Integer = resolutiontimespan.TotalMinutes
        If totalminutes < 1 Then 'LO STEP MINIMALE E' 30 SECONDI
            referencedate = New DateTime(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, basedate.Minute, basedate.Second)
            If referencedate.Second >= SUBATOMDIVISOR Then referencedate = New DateTime(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, basedate.Minute, 0) : referencedate = referencedate.AddMinutes(1) Else referencedate = New DateTime(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, basedate.Minute, SUBATOMDIVISOR)
        ElseIf totalminutes = 2 Then 'LO STEP MINIMALE E' 2 MINUTI
            ' Truncates to the minute, adds one, then adds another if the minute is odd, so
            ' 10:16:20 becomes 10:18.
            referencedate = New DateTime(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, basedate.Minute, 0) : referencedate = referencedate.AddMinutes(1) : If referencedate.Minute > 0 AndAlso referencedate.Minute Mod 2 > 0 Then referencedate = referencedate.AddMinutes(1)
        ElseIf totalminutes = 10 Then 'LO STEP MINIMALE E' 10 MINUTI
            referencedate = New DateTime(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, basedate.Minute, 0) : referencedate = referencedate.AddMinutes(1)
            Dim tominutes As Integer = 10 - (referencedate.Minute Mod 10) : If tominutes = 10 Then tominutes = 0
            referencedate = referencedate.AddMinutes(tominutes)
        ElseIf totalminutes = 60 Then 'LO STEP MINIMALE E' 1 ORA
            referencedate = New DateTime(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, 0, 0) : referencedate = referencedate.AddHours(1)
        ElseIf totalminutes = 360 Then 'LO STEP MINIMALE E' 6 ORE
            referencedate = New DateTime(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, 0, 0) : referencedate = referencedate.AddHours(1)
            ' Rounds up to the next multiple of 6 hours after the next whole hour; for example,
            ' 13:40 becomes 14:00 and then 18:00.
            Dim tohours As Integer = 6 - (referencedate.Hour Mod 6) : If tohours = 6 Then tohours = 0
            referencedate = referencedate.AddHours(tohours)
        ElseIf totalminutes = 720 Then 'LO STEP MINIMALE E' 12 ORE
            referencedate = New DateTime(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, 0, 0) : referencedate = referencedate.AddHours(1)
            Dim tohours As Integer = 12 - (referencedate.Hour Mod 12) : If tohours = 12 Then tohours = 0
            referencedate = referencedate.AddHours(tohours)
        ElseIf totalminutes = 1440 Then 'LO STEP MINIMALE E' 24 ORE
            referencedate = New DateTime(basedate.Year, basedate.Month, basedate.Day, 0, 0, 0) : referencedate = referencedate.AddDays(1)
        ElseIf totalminutes = 10080 Then 'LO STEP MINIMALE E' 7 GIORNI
            referencedate = New DateTime(basedate.Year, basedate.Month, basedate.Day, 0, 0, 0)
            ' Choose maps Sunday to +1 and Tuesday through Saturday to +6 down to +2, which lands
            ' on the next Monday. A Monday maps to 0, its own midnight, which can fall before
            ' basedate.
            Dim todays As Integer = Choose(referencedate.DayOfWeek + 1, 1, 0, 6, 5, 4, 3, 2) : referencedate = referencedate.AddDays(todays)
        End If
        Return referencedate
    End Function

    ''' <summary>
    ''' Lets OnPaint draw every pixel itself during WM_PAINT into a double buffer.
    ''' </summary>
    Private Sub setstyleforcustomredraw()
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    ''' <summary>
    ''' Unpacks the day format built by getatomicvalues: bits from 16 up give the year, bits 8-15
    ''' the month and bits 0-7 the day.
    ''' </summary>
    Private Function getdaydate(ByVal statday As Integer) As DateTime
        Dim ddyear As Integer, ddmonth As Integer, dday As Integer
        ddyear = statday >> 16
        ddmonth = (statday And &HFF00) >> 8
        dday = statday And &HFF
        Dim mydate As New DateTime(ddyear, ddmonth, dday)
        Return mydate
    End Function

    ''' <summary>
    ''' Packs the day as getdaydate reads it and returns the hour and the 30-second slot within it
    ''' (0 to 119). For example, 10:15:42 gives hour 10 and slot (15 * 60 + 42) \ 30 = 31.
    ''' </summary>
    Private Sub getatomicvalues(ByVal mydate As DateTime, ByRef day As Integer, ByRef hour As Integer, ByRef subatom As Integer)
        day = mydate.Year << 16
        day = day Or mydate.Month << 8
        day = day Or mydate.Day
        hour = mydate.Hour
        subatom = (mydate.Minute * 60 + mydate.Second) \ SUBATOMDIVISOR
    End Sub

    ''' <summary>
    ''' Maps a date to an x coordinate with AbsoluteTime at the centre and earlier dates to the
    ''' left, shifted by the deviation recorded at the last paint. For example, Width 800 at 45 s
    ''' per pixel and a date 900 s before AbsoluteTime with no deviation give 400 - 20 = 380.
    ''' </summary>
    Private Function getpositionfordate(ByVal input As DateTime) As Integer
        'LO STATO FISICO DELL'HOST ASSEGNA SEMPRE A PRIORITARIO QUANTO IMPOSTATO ALL'INTERNO DI SCADENZATIMER
        Dim difference As TimeSpan = absolutetimeproperty.Subtract(input).Subtract(Me.deviationtimespan)
        Dim seconds As Double = difference.TotalSeconds / Me.secondsperpixel
        ' Offsets beyond this bound return -1, which validateposition reports as left of the
        ' control, and this keeps the conversion to Integer in range.
        If Math.Abs(seconds) > 2147383647 Then Return -1
        Return (Me.Width / 2) - seconds
    End Function

    ''' <summary>
    ''' Inverse of getpositionfordate without the deviation term. For example, with Width 800 at 45
    ''' s per pixel, x 380 gives AbsoluteTime minus 900 s.
    ''' </summary>
    Private Function getdateforposition(ByVal input As Integer) As DateTime
        Dim difference As Double = (CInt(Me.Width / 2) - input)
        Dim seconds As Double = difference * Me.secondsperpixel
        Return absolutetimeproperty.AddSeconds(-seconds)
    End Function

    ''' <summary>
    ''' Callers use the result as a Boolean, so any off-screen result counts as True.
    ''' </summary>
    Public Function validateposition(ByVal position As Integer) As Integer
        'RESTITUISCE 1 PER UNA POSIZIONE OLTRE LA DESTRA DELL'INTERFACCIA
        'RESTITUISCE -1 PER UNA POSIZIONE OLTRE LA SINISTRA DELL'INTERFACCIA
        If position < 0 Then Return -1 Else If position > Me.Width Then Return 1 Else Return 0
    End Function

    ''' <summary>
    ''' Paints the whole timeline in one pass and rebuilds paintedeventlist and paintedbookmarklist.
    ''' Hover hit-testing reads only these lists, so a marker can be hovered only after it has been
    ''' painted.
    ''' </summary>
    Private Sub paintrecordings(ByVal e As PaintEventArgs)
        Me.paintedeventlist.Clear() : Me.paintedbookmarklist.Clear()
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
        e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed
        ' The labels go in a strip of this height at the bottom, and everything else is drawn
        ' above it.
        Dim headerheight As Integer = 36 * Skin.monitordpiyfactor
        e.Graphics.FillRectangle(Skin.skinfacedarkerbrush, 0, 0, Me.Width, Me.Height - headerheight)
        If selectionactive Then
            Dim selectionstart As Integer = getpositionfordate(selectionstartdate)
            Dim selectionstop As Integer = getpositionfordate(selectionstopdate)
            ' Edges are clamped to the control, so a selection that lies partly off-screen still
            ' fills its visible part.
            If selectionstart < 0 Then selectionstart = 0 Else If selectionstart > Me.Width Then selectionstart = Me.Width
            If selectionstop < 0 Then selectionstop = 0 Else If selectionstop > Me.Width Then selectionstop = Me.Width
            Dim selectionwidth As Integer = Math.Abs(selectionstop - selectionstart)
            If selectionwidth > 0 Then e.Graphics.FillRectangle(Skin.skinfacecheckbrush, Math.Min(selectionstart, selectionstop), 0, selectionwidth, Me.Height - headerheight)
        End If
        Dim drawingheight As Integer = Me.Height - headerheight
        Dim sidebarwidth As Integer = 4 * Skin.monitordpiyfactor
        ' The layout is storedmode bars of sidebarwidth separated by storedmode + 1 gaps of
        ' eventheight, with a gap on top; each row's markers sit in the gap above its bar. For
        ' example, a drawing height of 200 with one row and sidebar 4 gives eventheight 98 and a
        ' bar from y 98 to 102.
        Dim eventheight As Integer = (drawingheight - (Me.storedmode * sidebarwidth)) \ (Me.storedmode + 1) : Dim eventmargin As Integer = 2 * sidebarwidth
        Dim eventsize As Integer = 10 * Skin.monitordpiyfactor
        Dim eventshortsize As Integer = 6 * Skin.monitordpiyfactor
        Dim myeventsize As New Size
        myeventsize.Height = Math.Min(eventheight - 2 * eventmargin, eventsize)
        ' When the gap is too small for the full marker, the minimum size is used and the margin
        ' shrinks to fit.
        If myeventsize.Height < eventshortsize Then myeventsize.Height = eventshortsize : eventmargin = Math.Min(sidebarwidth, (eventheight - myeventsize.Height) \ 2)
        myeventsize.Width = myeventsize.Height / Skin.monitordpiyfactor * Skin.monitordpixfactor
        ' Halved here because the marker rectangles are built at twice these values, centred on
        ' the marker's x.
        myeventsize.Width = myeventsize.Width \ 2 : myeventsize.Height = myeventsize.Height \ 2
        ' Separator lines run through the middle of each row's bar.
        Dim positiony As Integer = eventheight + sidebarwidth \ 2
        Dim separatorpen As New Pen(Skin.KNOWNCOLORS.SKINFACEPRESSCOLOR)
        For index As Integer = 0 To Me.storedmode - 1
            e.Graphics.DrawLine(separatorpen, 0, positiony, Me.Width, positiony) : positiony += sidebarwidth + eventheight
        Next
        'self.currentStartDate is the non Atomized date
        Dim currentdate As DateTime = getreferencedate(absolutetimeproperty.Subtract(halftotaltimespan))
        Dim displaystartdate As DateTime = currentdate
        Dim timestampposition As Integer
        Dim timestampminimumdelta As TimeSpan = currentdate.Subtract(absolutetimeproperty.Subtract(halftotaltimespan))
        Dim intervaldeltawidth As Integer = Me.Width / Me.timeintervals
        Dim firstdeltawidth As Double = Me.Width * (timestampminimumdelta.TotalSeconds / (halftotaltimespan.TotalSeconds * 2))
        Dim secondsdeviation As Double = CInt(firstdeltawidth) - firstdeltawidth
        ' The rounding lost by drawing the first tick at an integer x is converted to time and
        ' stored, so getpositionfordate lines later positions up with the ticks. For example, a
        ' firstdeltawidth of 37.6 rounds to 38, a 0.4 px deviation, which is 18 s at 45 s per
        ' pixel.
        Me.deviationtimespan = TimeSpan.FromSeconds(secondsdeviation * secondsperpixel) 'NUOVA TABELLA DI SCOSTAMENTO PER LE POSIZIONI DEL MOUSE...
        Dim limitposition As Integer = drawingheight
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center : sf.LineAlignment = StringAlignment.Center
        Dim datestring As String
        ' One label per labelled interval that fits, counting a partial one; for example,
        ' timeintervals 10 draws indices 0 to 9.
        Dim timestampcount As Integer = Math.Ceiling(Me.timeintervals) - 1
        For intervalindex As Integer = 0 To timestampcount
            timestampposition = firstdeltawidth + (intervalindex * intervaldeltawidth)
            e.Graphics.DrawLine(separatorpen, timestampposition, 0, timestampposition, limitposition - 1)
            datestring = Format(currentdate, Me.dateformat)
            e.Graphics.DrawString(datestring, Me.Font, Skin.skintextbrush, timestampposition, Me.Height - headerheight \ 2, sf)
            currentdate = currentdate.Add(resolutiontimespan)
        Next
        separatorpen.Dispose()
        sf.Dispose()
        'self.currentStartDate is the Atomized date
        timestampposition = firstdeltawidth
        ' Steps back one cell at a time until the start is at or left of x 0, so the cells share
        ' the tick grid and cover the left edge. For example, a first tick at 38 with 8 px cells
        ' ends at -2 after five steps.
        Do While timestampposition > 0
            displaystartdate = displaystartdate.Subtract(intervaltimespan)
            timestampposition -= barintervalwidth
        Loop
        currentdate = displaystartdate
        Dim displaystartposition As Integer = timestampposition
        Dim positionbar As Integer = eventheight 'self.barHeight
        Dim graytone As SolidBrush = Skin.skinmoderngreybrush
        Dim alerttone As Brush
        alerttone = Brushes.OrangeRed
        Dim transparenttone As New SolidBrush(Color.Black)
        Dim selectbrush As SolidBrush = Skin.skinselectbrushmodernhigh
        Dim boxes As New List(Of Rectangle)
        Dim boxbrush As SolidBrush = Skin.skinselectbrushmodern
        Dim boxesbrush As SolidBrush = Skin.skinfacelighterbrush
        Dim hastooltip As Boolean
        Dim protectcontroller As atscommon.ProtectController = Nothing
        For currentmode As Integer = 0 To Me.storedmode - 1
            Dim serverid As Short = storedservercontext(currentmode)
            Dim deviceid As Short = storeddeviceid(currentmode)
            boxes.Clear()
            ' Every row restarts from the same left-edge cell and date.
            currentdate = displaystartdate : timestampposition = displaystartposition
            If Not admincontext Is Nothing Then
                Dim clockheight As Integer = Math.Min(sidebarwidth, eventheight)
                ' Protection intervals need a server context and a protect controller for the
                ' device, and viewerlevel is compared with each interval's level.
                If serverid > -1 AndAlso admincontext.protectcontrollers.ContainsKey(serverid) Then
                    Dim viewerlevel As Integer = admincontext.security.GetCameraProtectLevel(serverid, deviceid)
                    If admincontext.protectcontrollers(serverid).TryGetValue(deviceid, protectcontroller) Then
                        For pindex As Integer = 0 To protectcontroller.intervallist.Count - 1
                            Dim protectdate As ProtectInterval = protectcontroller.intervallist(pindex)
                            Dim dateright As DateTime = DateTime.FromFileTimeUtc(protectdate.starttime).ToLocalTime
                            Dim dateleft As DateTime = DateTime.FromFileTimeUtc(protectdate.stoptime).ToLocalTime
                            Dim rectright As Integer = getpositionfordate(dateright)
                            Dim rectleft As Integer = getpositionfordate(dateleft)
                            Dim rectstatus As Integer = validateposition(rectright)
                            ' An interval is skipped only when both ends lie off the same side, so
                            ' one that spans the whole view is still drawn.
                            If rectstatus AndAlso rectstatus = validateposition(rectleft) Then Continue For
                            ' Intervals above the viewer's level are gathered and drawn as boxes
                            ' on top of the bar after the media cells. Allowed intervals are
                            ' filled now, behind the bar, and reach clockheight above and below
                            ' it.
                            If viewerlevel < protectdate.level Then
                                boxes.Add(New Rectangle(rectright, positionbar, rectleft - rectright, clockheight))
                                Continue For
                            End If
                            e.Graphics.FillRectangle(boxbrush, rectright, positionbar - clockheight, rectleft - rectright, 2 * clockheight + sidebarwidth)
                        Next
                    End If
                End If
            End If
            hastooltip = False
            If Not storedstatistics(currentmode) Is Nothing Then
                ' For statistics from a non-local zone, each cell's local start is converted with
                ' FromLocaltoTimeZone before the bit lookup.
                If Not storedstatistics(currentmode).zoneinfo Is Nothing AndAlso Not storedstatistics(currentmode).zoneinfo.IsLocal Then
                    hastooltip = True
                End If
                'IF STORED IS NEEDED
                Do
                    Dim currentstartdate As DateTime = currentdate
                    Dim currentstopdate As DateTime
                    If hastooltip Then
                        currentstartdate = storedstatistics(currentmode).zoneinfo.FromLocaltoTimeZone(currentstartdate)
                    End If
                    currentstopdate = currentstartdate.Add(intervaltimespan)
                    Dim status As Integer
                    ' Each cell covers one intervaltimespan: status 1 paints grey, status 2
                    ' orange-red and status 0 nothing.
                    status = containsmedia(currentmode, currentstartdate, currentstopdate)
                    Select Case status
                        Case 1
                            e.Graphics.FillRectangle(graytone, timestampposition, positionbar, barintervalwidth, sidebarwidth)
                        Case 2
                            e.Graphics.FillRectangle(alerttone, timestampposition, positionbar, barintervalwidth, sidebarwidth)
                        Case 0
                            'RESTA IL NULLA ASSOLUTO
                    End Select
                    currentdate = currentdate.Add(intervaltimespan)
                    timestampposition += barintervalwidth 'SPOSTA IL PUNTATORE DI UN NUOVO INTERVALLO.
                Loop While timestampposition < Me.Width
            End If
            ' Drawn after the media cells, so the restricted spans cover them.
            If boxes.Count > 0 Then e.Graphics.FillRectangles(boxesbrush, boxes.ToArray)
            If Not storedstatistics(currentmode) Is Nothing AndAlso showeventsproperty Then
                Dim lastset As Long = 0 : Dim lastrect As Rectangle = Rectangle.Empty
                Dim localdictionary As SortedList(Of Short, List(Of ReplayEvent)) = Nothing
                Dim eventlist As List(Of ReplayEvent) = Nothing
                ' Events are looked up by this row's server context and device id in the published
                ' main store only.
                If maineventstore.TryGetValue(serverid, localdictionary) AndAlso localdictionary.TryGetValue(deviceid, eventlist) Then
                    For Each deviceevent As ReplayEvent In eventlist
                        Dim targetdate As DateTime = DateTime.FromFileTimeUtc(deviceevent.eventtimestamp).ToLocalTime
                        Dim rectposition As Integer = getpositionfordate(targetdate)
                        If validateposition(rectposition) Then Continue For
                        ' The colour comes from the server's event source store (servers indexed
                        ' by svc - 1) for device sources, or from the context store for external
                        ' ones. A missing or zero entry falls back to the fixed grey.
                        Dim sourcecolor As Integer = Nothing
                        If atscommon.CommonShared.IsEventSourceDevice(deviceevent.eventsourceid) Then
                            Dim svc As Short, lid As Short, cond As DEVICESOURCE
                            atscommon.CommonShared.ParseDeviceEventSource(deviceevent.eventsourceid, svc, lid, cond)
                            If Not admincontext Is Nothing AndAlso Not admincontext.servers(svc - 1) Is Nothing Then
                                admincontext.servers(svc - 1).eventsourcestore.TryGetValue(deviceevent.eventsourceid, sourcecolor)  'deviceid: serverid << 16 || localid || type
                            End If
                        ElseIf atscommon.CommonShared.IsEventSourceExternal(deviceevent.eventsourceid) Then
                            If Not admincontext Is Nothing Then
                                admincontext.eventsourcestore.TryGetValue(deviceevent.eventsourceid, sourcecolor)  'deviceid: serverid << 16 || localid || type
                            End If
                        End If
                        If sourcecolor = 0 Then sourcecolor = &HC6C6C6
                        transparenttone.Color = atsobservercommon.ats.RestoreColor(sourcecolor)
                        ' The rectangle is set on the object returned by Clone, and that object is
                        ' what paintedeventlist keeps for hit-testing.
                        Dim modeevent As ReplayEvent = deviceevent.Clone
                        Dim isstacked As Boolean = False
                        ' At the finest resolution, an event within 20,000,000 FILETIME ticks (2
                        ' s) of the previous one is pushed right of that marker so they do not
                        ' overlap. lastset starts at 0, so the first event never stacks.
                        If resolutionindex = 0 AndAlso modeevent.eventtimestamp - lastset < 20000000 Then isstacked = True
                        ' The marker is centred on the event's x and sits eventmargin above the
                        ' row's bar.
                        modeevent.eventrect = New Rectangle(rectposition - myeventsize.Width, positionbar - eventmargin - (2 * myeventsize.Height), (2 * myeventsize.Width), (2 * myeventsize.Height))
                        If isstacked AndAlso modeevent.eventrect.X < lastrect.Right + 1 Then modeevent.eventrect.X = lastrect.Right + 1
                        e.Graphics.FillRectangle(transparenttone, modeevent.eventrect)
                        Me.paintedeventlist.Add(modeevent)
                        lastset = modeevent.eventtimestamp : lastrect = modeevent.eventrect
                    Next
                End If
                ' Bookmarks restart the stacking state and use a 4 s window (40,000,000 ticks).
                lastset = 0 : lastrect = Rectangle.Empty
                Dim localdictionary2 As SortedList(Of Short, List(Of ReplayBookmark)) = Nothing
                Dim bookmarklist As List(Of ReplayBookmark) = Nothing
                If mainbookmarkstore.TryGetValue(serverid, localdictionary2) AndAlso localdictionary2.TryGetValue(deviceid, bookmarklist) Then
                    For Each devicebookmark As ReplayBookmark In bookmarklist
                        Dim targetdate As DateTime = DateTime.FromFileTimeUtc(devicebookmark.bookmarktimestamp).ToLocalTime
                        Dim rectposition As Integer = getpositionfordate(targetdate)
                        If validateposition(rectposition) Then Continue For
                        Dim modeevent As ReplayBookmark = devicebookmark.Clone
                        Dim isstacked As Boolean = False
                        If resolutionindex = 0 AndAlso modeevent.bookmarktimestamp - lastset < 40000000 Then isstacked = True
                        modeevent.bookmarkrect = New Rectangle(rectposition - myeventsize.Width, positionbar - eventmargin - (2 * myeventsize.Height), (2 * myeventsize.Width), (2 * myeventsize.Height))
                        If isstacked AndAlso modeevent.bookmarkrect.X < lastrect.Right + 1 Then modeevent.bookmarkrect.X = lastrect.Right + 1
                        e.Graphics.FillRectangle(selectbrush, modeevent.bookmarkrect)
                        Me.paintedbookmarklist.Add(modeevent)
                        lastset = modeevent.bookmarktimestamp : lastrect = modeevent.bookmarkrect
                    Next
                End If
            End If
            ' Moves down to the next row's bar.
            positionbar += sidebarwidth + eventheight
        Next
        transparenttone.Dispose()
        'Reset DateLimit Bar
        positionbar = 0
        ' A white line at the centre marks AbsoluteTime.
        timestampposition = Me.Width / 2
        limitposition = drawingheight
        e.Graphics.DrawLine(Pens.White, timestampposition, positionbar, timestampposition, limitposition - 1)
    End Sub

    ''' <summary>
    ''' Runs once after the pointer rests. A screen point equal to the last one checked is ignored,
    ''' so an open tooltip is not reopened while the pointer stays still.
    ''' </summary>
    Private Sub hovertimertickhandler(ByVal sender As Object, ByVal e As EventArgs)
        Me.hovertimer.Enabled = False
        Dim screeninfo As Point = MousePosition
        If screeninfo = mousehoverpoint Then Exit Sub
        mousehoverpoint = screeninfo
        Dim controlinfo As Point = Me.PointToClient(MousePosition)
        ' Bookmarks are tested before events, and each list from its end, so the marker painted
        ' last, which is on top, wins.
        For index As Integer = paintedbookmarklist.Count - 1 To 0 Step -1
            Dim devicebookmark As ReplayBookmark = paintedbookmarklist(index)
            If Not devicebookmark.bookmarkrect.Contains(controlinfo) Then Continue For
            Dim header As String = getbookmarkheader(devicebookmark), subheader As String = getbookmarksubheader(devicebookmark), content As String = getbookmarkcontent(devicebookmark)
            ' The tooltip opens 20 px (DPI-scaled) right of the pointer.
            screeninfo.Offset(20 * Skin.monitordpixfactor, 0)
            ' The filter callback is passed only when compatallowtipbuttons is set, and it raises
            ' FilterBookmark with the bookmark and its header.
            host.ShowToolTip(0, screeninfo, 0, header, subheader, content, My.Resources.mon_left_right, If(compatallowtipbuttons, Sub() RaiseEvent FilterBookmark(devicebookmark, header), Nothing))
            Return
        Next
        For index As Integer = paintedeventlist.Count - 1 To 0 Step -1
            Dim deviceevent As ReplayEvent = paintedeventlist(index)
            If Not deviceevent.eventrect.Contains(controlinfo) Then Continue For
            Dim header As String = geteventheader(deviceevent), subheader As String = geteventsubheader(deviceevent), content As String = geteventcontent(deviceevent)
            screeninfo.Offset(20 * Skin.monitordpixfactor, 0)
            ' Like the bookmark tooltip, the callback raises FilterEvent only when
            ' compatallowtipbuttons is set.
            host.ShowToolTip(0, screeninfo, 0, header, subheader, content, My.Resources.mon_left_right, If(compatallowtipbuttons, Sub() RaiseEvent FilterEvent(deviceevent, header), Nothing))
            Return
        Next
    End Sub

    ''' <summary>
    ''' The header depends on the source kind. Device sources use their source text. External
    ''' sources show the element number and name, or the element id with the common element text
    ''' when no name is found. Time sources use the name from server index svc - 1, and anything
    ''' else is empty.
    ''' </summary>
    Private Function geteventheader(ByVal deviceevent As ReplayEvent) As String
        If atscommon.CommonShared.IsEventSourceDevice(deviceevent.eventsourceid) Then
            Return atsobservercommon.ats.GetEventSourceText(admincontext, deviceevent.eventsourceid, "")
        ElseIf atscommon.CommonShared.IsEventSourceExternal(deviceevent.eventsourceid) Then
            Dim srcobjectid As Integer, srcelementid As Integer : atscommon.CommonShared.ParseExternalEventSource(deviceevent.eventsourceid, srcobjectid, srcelementid)
            Dim srcelementnumber As Integer
            Dim srcobjectname = atsobservercommon.ats.GetElementName(admincontext, srcobjectid, srcelementid, False, srcelementnumber)
            If Not srcobjectname = "" Then Return srcelementnumber & " " & srcobjectname Else Return srcelementid & " " & atsobservercommon.ats.COMMONTEXTS.commonelementtext
        ElseIf atscommon.CommonShared.IsEventSourceTime(deviceevent.eventsourceid) Then
            Dim svc As Short : Dim id As Integer : atscommon.CommonShared.ParseTimeEventSource(deviceevent.eventsourceid, svc, id)
            Return atsobservercommon.ats.GetTimeSourceName(admincontext, svc - 1, id)
        Else
            Return ""
        End If
    End Function

    Private Function geteventsubheader(ByVal deviceevent As ReplayEvent) As String
        ' The event's FILETIME is shown in local time.
        Return Format(DateTime.FromFileTimeUtc(deviceevent.eventtimestamp).ToLocalTime, "d . M H : mm : ss")
    End Function

    ''' <summary>
    ''' Device sources show the event's own data, and external sources show the object id with its
    ''' name or the common object text. Time and other sources have no content.
    ''' </summary>
    Private Function geteventcontent(ByVal deviceevent As ReplayEvent) As String
        If atscommon.CommonShared.IsEventSourceDevice(deviceevent.eventsourceid) Then
            Return deviceevent.eventdata
        ElseIf atscommon.CommonShared.IsEventSourceExternal(deviceevent.eventsourceid) Then
            Dim srcobjectid As Integer : atscommon.CommonShared.ParseExternalEventSource(deviceevent.eventsourceid, srcobjectid, 0)
            Dim srcobjectname As String = atsobservercommon.ats.GetObjectName(admincontext, srcobjectid)
            Return srcobjectid & " " & If(srcobjectname <> "", srcobjectname, atsobservercommon.ats.COMMONTEXTS.commonobjecttext)
        ElseIf atscommon.CommonShared.IsEventSourceTime(deviceevent.eventsourceid) Then
            Return ""
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Gives "user: name", or just the bookmark name when the user name is empty.
    ''' </summary>
    Private Function getbookmarkheader(ByVal devicebookmark As ReplayBookmark) As String
        Dim username As String = atsobservercommon.ats.GetUserName(admincontext, devicebookmark.bookmarkuserinternalid)
        Return username & CStr(If(username = "", "", ": ")) & devicebookmark.bookmarkname
    End Function

    Private Function getbookmarksubheader(ByVal devicebookmark As ReplayBookmark) As String
        Return Format(DateTime.FromFileTimeUtc(devicebookmark.bookmarktimestamp).ToLocalTime, "d . M H : mm : ss")
    End Function

    Private Function getbookmarkcontent(ByVal devicebookmark As ReplayBookmark) As String
        Return devicebookmark.bookmarkdescription
    End Function

    Private Sub resetselectioncore()
        ' The default band runs from 100 px to Width - 100 px. On a control narrower than 200 px
        ' the stop lands left of the start, a pair that paintrecordings and GetSelectionInterval
        ' order with Min and Max.
        Me.selectionactive = True : Me.selectionstartdate = getdateforposition(100) : Me.selectionstopdate = getdateforposition(Me.Width - 100)
        Me.Invalidate()
    End Sub

    Private Sub activateselection()
        ' Gives a zero-width selection at the centre, which the pixel overloads then widen one
        ' edge at a time.
        Me.selectionactive = True : selectionstartdate = getdateforposition(Me.Width / 2) : Me.selectionstopdate = getdateforposition(Me.Width / 2)
    End Sub
#End Region

#Region "CONSTRUCTOR:"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        AddHandler hovertimer.Tick, AddressOf hovertimertickhandler
        ' Starts with one row and the 30-second span (index 0). The window size waits for
        ' OnSizeChanged once the handle exists.
        SetMode(1)
        updateresolution1(TimeSpan.FromSeconds(SUBATOMDIVISOR))
        setstyleforcustomredraw()
    End Sub
#End Region

End Class
