Imports pritelio

''' <summary>
''' pritelio's timeline, event manager, video wall layout, bar chart and map holder, fed as the
''' client feeds them from its server's answers.
''' </summary>
Partial Public Class fControls

    ''' <summary>
    ''' The recordings viewer is fed with rows, events and bookmarks in addtimelinepage, and the
    ''' page's handlers report what it raises through report.
    ''' </summary>
    Private recordings As New RecordingsViewer
    Private eventmanager As New EventManager
    Private videowall As New VideoWallControl
    Private barchart As New BarChartControl
    Private mapholder As New MapHolder

    ''' <summary>
    ''' Builds the page and fills every control with fixed sample data. Each control is placed at
    ''' its caption's position, and the control itself sits 18 pixels lower.
    ''' </summary>
    Private Sub addtimelinepage()
        Dim page = addpage("Timeline, events, wall, chart, map")
        place(page, recordings, "RecordingsViewer: Gate and Yard today (drag to move the time, wheel to zoom; hover an event or bookmark)", 8, 6, 990, 110)
        place(page, eventmanager, "EventManager: pick a device, tick it, set its responses", 8, 140, 456, 444)
        place(page, videowall, "VideoWallControl: 4 x 2 monitors (click one)", 476, 140, 300, 200)
        place(page, mapholder, "MapHolder with the site map", 476, 364, 300, 220)
        ' place returns the panel it was given, so the chart can be added into it. The panel
        ' scrolls whenever the chart outgrows its 200 by 400 pixel area.
        Dim chartpanel = place(page, New Panel With {.AutoScroll = True}, "BarChartControl: data per camera", 788, 140, 200, 400)
        chartpanel.Controls.Add(barchart)
        barchart.Width = 180
        ' Sorting by camera runs ascending and sorting by size runs descending. The size order is
        ' the same one LoadChart starts with.
        addbutton(page, "Sort by camera", 788, 558, 98, Sub() sortchart(BarChartControl.SORTTYPE.XVALUES, True))
        addbutton(page, "Sort by size", 890, 558, 98, Sub() sortchart(BarChartControl.SORTTYPE.YVALUES, False))

        ' The recordings of the day: Gate recorded from 8 to 18 o'clock (one bit for each two
        ' minutes of an hour), Yard in extended rows (a hex digit for each minute, two bits for
        ' each half minute: 1 media, 3 media with events) from 10 to 14 o'clock, with events at 11.
        Dim today = Date.Today
        ' Packs the date into one integer. Shifts bind tighter than Or, so this is year * 65536 +
        ' month * 256 + day. For example, March 7 adds 3 * 256 + 7 = 775 to the shifted year.
        Dim rowday = today.Year << 16 Or today.Month << 8 Or today.Day
        Dim gate As New ats.RecordRow With {.rowdeviceid = 1, .rowday = rowday}
        For h = 8 To 17
            ' The value has 30 low bits set, one for each two-minute slot of the hour. Hours 8 to
            ' 17 cover recording from 8 to 18 o'clock.
            gate.hours(h) = &H3FFFFFFFUI
        Next
        Dim yard As New ats.RecordRow With {.rowdeviceid = 2, .rowday = rowday, .rowextended = True}
        For h = 0 To 23
            ' Builds 60 characters per hour, one per minute. "5" is binary 01 01, marking two
            ' half-minutes of media. "F" is 11 11, marking two half-minutes of media with events.
            ' Hours outside 10 to 13 stay "0".
            yard.hoursex(h) = New String(If(h >= 10 AndAlso h < 14, If(h = 11, "F"c, "5"c), "0"c), 60)
        Next
        recordings.SetContext(ats.maincontext)
        recordings.SetMode(2)
        recordings.SetResolution(TimeSpan.FromHours(1))
        ' Centres the view on noon of today, with the one-hour resolution set just above.
        recordings.AbsoluteTime = today.AddHours(12)
        recordings.ShowEvents = True
        ' The rows are built on a worker that hands them to the window, so they are set once it has a handle.
        AddHandler recordings.HandleCreated, Sub()
                                                 ' The third argument repeats each row's rowdeviceid,
                                                 ' 1 for Gate and 2 for Yard.
                                                 recordings.SetRow(0, 0, 1, {gate}, Nothing)
                                                 recordings.SetRow(1, 0, 2, {yard}, Nothing)
                                             End Sub
        Dim events As New SortedList(Of Short, List(Of ats.ReplayEvent))
        ' The list is keyed by 2, the Yard device. The events fall at 11:15 and 13:30.
        ' ToFileTimeUtc treats today's local hours as local time and converts them to UTC file
        ' time.
        events(2) = New List(Of ats.ReplayEvent) From {
            New ats.ReplayEvent With {.eventsourceid = CommonShared.GetDeviceEventSource(1, 2, 1), .eventtimestamp = today.AddHours(11.25).ToFileTimeUtc(), .eventdata = "Motion at the fence"},
            New ats.ReplayEvent With {.eventsourceid = CommonShared.GetDeviceEventSource(1, 2, 2), .eventtimestamp = today.AddHours(13.5).ToFileTimeUtc(), .eventdata = "Gate left open"}}
        recordings.SetEventStore(0, New Dictionary(Of Short, Object), events, 3)
        Dim bookmarks As New SortedList(Of Short, List(Of ats.ReplayBookmark))
        ' The bookmark is keyed by 1, the Gate device, at 9:30, inside Gate's recorded hours.
        bookmarks(1) = New List(Of ats.ReplayBookmark) From {
            New ats.ReplayBookmark With {.bookmarkid = 1, .bookmarkname = "Delivery", .bookmarkdescription = "Truck at the gate", .bookmarktimestamp = today.AddHours(9.5).ToFileTimeUtc(), .bookmarkuserinternalid = 1002}}
        recordings.SetBookmarkStore(0, New Dictionary(Of Short, Object), bookmarks, 3)
        ' report marshals itself to the window's thread with BeginInvoke, so these handlers may be
        ' raised from any thread.
        AddHandler recordings.AbsoluteTimeChanged, Sub(time) report("RecordingsViewer", "AbsoluteTimeChanged " & time.ToString("HH:mm:ss"))
        AddHandler recordings.ResolutionChanged, Sub() report("RecordingsViewer", "ResolutionChanged " & recordings.GetResolution().ToString())
        AddHandler recordings.FilterEvent, Sub(e, header) report("RecordingsViewer", "FilterEvent " & header & ": " & e.eventdata)
        AddHandler recordings.FilterBookmark, Sub(b, header) report("RecordingsViewer", "FilterBookmark " & header)

        ' The event rules of the server: Gate responds with live view and recording.
        Dim scenario As New cKeyList(Of String, ats.cNativeEventDevice)
        ' Sets one entry for server 1, camera 1, with the view and record responses set to 1.
        scenario.Add("s1d1", New ats.cNativeEventDevice With {.serverid = 1, .deviceid = 1, .alarmviewex = 1, .recordviewex = 1})
        ' In the client it sits in the setup window, whose text table holds its texts; the scenario is
        ' shown once it has loaded them.
        eventmanager.Name = "fSetupAll"
        AddHandler eventmanager.Load, Sub()
                                          ats.LoadTexts(eventmanager)
                                          eventmanager.DeviceViewerAutoOpenServer()
                                          eventmanager.ShowScenario(scenario)
                                      End Sub
        ' Reads the same scenario objects the manager was given. Before any change, the report
        ' reads "S1 camera 1 view 1 record 1".
        AddHandler eventmanager.EventChanged, Sub() report("EventManager", "EventChanged: " & String.Join(", ", Enumerable.Range(0, scenario.Count).Select(Function(i) "S" & scenario.Item(i).serverid & " camera " & scenario.Item(i).deviceid & " view " & scenario.Item(i).alarmviewex & " record " & scenario.Item(i).recordviewex)))
        ' The client would open its response dialog here; the example switches the response.
        AddHandler eventmanager.ActionNativePTZ, Sub(d, presets, tours, ByRef changed) changed = respond("PTZ (" & presets.Length & " presets)", d, d.ptzaction)
        AddHandler eventmanager.ActionNativeOutput, Sub(d, outputs, ByRef changed) changed = respond("output (" & outputs & " outputs)", d, d.outputactions(0))
        AddHandler eventmanager.ActionNativeMail, Sub(d, ByRef changed) changed = respond("mail", d, d.mailaction)
        AddHandler eventmanager.ActionNativeURL, Sub(d, ByRef changed) changed = respond("URL", d, d.urlaction)
        AddHandler eventmanager.ActionNativeReset, Sub(d, rows, ByRef changed) changed = respond("reset", d, d.resetaction)
        ' Lock only reports the request and leaves changed as it was passed in.
        AddHandler eventmanager.ActionNativeLock, Sub(d, ByRef changed) report("EventManager", "ActionNativeLock camera " & d.deviceid)

        videowall.SetMode(4, 2)
        ' The monitor and device settings are made between BeginUpdate and EndUpdate.
        videowall.BeginUpdate()
        videowall.SetMonitor(1, 1, 1)
        videowall.SetMonitor(2, 1, 4)
        videowall.SetMonitor(3, 1, 1)
        videowall.SetMonitor(5, 1, 9)
        videowall.SetDevice(1, 0, 1, 1, 0)
        ' Monitor 2 gets devices on sub-monitors 1 and 2. wallselection reads them back through
        ' GetDevice by the selected monitor and sub-monitor.
        videowall.SetDevice(2, 1, 1, 2, 0)
        videowall.SetDevice(2, 2, 1, 3, 0)
        videowall.SetDevice(3, 0, 1, 4, 0)
        videowall.SetURLTexts(New Dictionary(Of Integer, String) From {{1, "Weather"}})
        videowall.EndUpdate()
        AddHandler videowall.MonitorClickEx, Sub() report("VideoWallControl", "MonitorClickEx " & wallselection())
        AddHandler videowall.MonitorDoubleClickEx, Sub() report("VideoWallControl", "MonitorDoubleClickEx " & wallselection())

        ' The sizes are Long shifts because 12 << 30 would not fit in an Integer. In GiB the
        ' values are 12, 30, 2 and 18. Descending by size, the order is cameras 2, 4, 1, 3.
        barchart.LoadChart({1, 2, 3, 4}, {12L << 30, 30L << 30, 4L << 29, 18L << 30}, BarChartControl.SORTTYPE.YVALUES, False)

        mapholder.SetCaptionText("Site map: North")
        ' TopLevel must be False, because WinForms refuses to add a top-level form as a child
        ' control.
        Dim map As New Form With {.TopLevel = False, .FormBorderStyle = FormBorderStyle.None, .BackColor = Color.FromArgb(70, 90, 70)}
        ' Each entry holds a camera id (Short), then the pin's x and y on the map.
        For Each device In New Object() {New Object() {1S, 20, 30}, New Object() {2S, 120, 110}, New Object() {4S, 200, 40}}
            Dim id As Short = device(0)
            ' The pin shows the camera's text from server index 0. id is a Short, so the Object
            ' element is converted when assigned.
            Dim pin As New Button With {.Text = ats.GetDeviceTextSimple(ats.maincontext, 0, id), .Location = New Point(device(1), device(2)), .AutoSize = True, .BackColor = Color.Goldenrod}
            ' id is declared inside the loop body, so each pin's lambda captures its own camera
            ' rather than the last one.
            AddHandler pin.Click, Sub() report("MapHolder", "map click on camera " & id)
            map.Controls.Add(pin)
        Next
        mapholder.SetMap(map)
    End Sub

    ''' <summary>
    ''' Flips the action's active flag in place on the device's own object and reports the new
    ''' state. It returns True, so the manager is always told that something changed.
    ''' </summary>
    Private Function respond(action As String, device As ats.cNativeEventDevice, response As ats.cEventAction) As Boolean
        response.active = Not response.active
        report("EventManager", "ActionNative " & action & " camera " & device.deviceid & ": " & If(response.active, "on", "off"))
        Return True
    End Function

    ''' <summary>
    ''' Reads back what the selected monitor shows. GetDevice fills server, device and stream by
    ''' reference.
    ''' </summary>
    Private Function wallselection() As String
        Dim server As Short, device As Integer, stream As Integer
        videowall.GetDevice(videowall.SelectedMonitor, videowall.SelectedSubMonitor, server, device, stream)
        ' GetDevice gives the 1-based server id that SetDevice stored, so subtracting 1 gives the
        ' server index. Monitor 2.1 gives server 1 minus 1 = 0 and device 2. A device of 0 or less
        ' reads as "(empty)".
        Return "monitor " & videowall.SelectedMonitor & "." & videowall.SelectedSubMonitor & If(device > 0, " shows " & ats.GetDeviceTextSimple(ats.maincontext, server - 1, device), " (empty)")
    End Function

    Private Sub sortchart(type As BarChartControl.SORTTYPE, ascending As Boolean)
        ' After sorting, Refresh repaints the chart so the new order appears at once.
        barchart.Sort(type, ascending)
        barchart.Refresh()
        report("BarChartControl", "Sort " & type.ToString() & If(ascending, " ascending", " descending"))
    End Sub

End Class
