Imports evtenia

''' <summary>
''' evtenia's fPrint: each report prepared from the example's data and shown over this window; its
''' print button prints it to the default printer.
''' </summary>
Partial Public Class fControls

    Private Sub addreportspage()
        Dim page = addpage("Reports (fPrint)")
        page.Controls.Add(New Label With {.Text = "Each button opens fPrint with a report of the example's data; its print button prints it to the default printer.",
                                          .Location = New Point(8, 8), .AutoSize = True, .ForeColor = Color.Silver})
        ' Each entry pairs a button title with the call that fills a new fPrint. The title is also
        ' what selects landscape.
        Dim reports As New List(Of KeyValuePair(Of String, Action(Of fPrint)))
        reports.Add(New KeyValuePair(Of String, Action(Of fPrint))("Snapshot (server, device, user)", Sub(f) f.PrepareShotReport("admin", 1, "North", 1, "Gate", Now.ToFileTimeUtc(), "Truck waiting at the gate.", makepicture("Gate snapshot"))))
        ' Uses the shorter PrepareShotReport call that takes only a time, a note and a picture.
        reports.Add(New KeyValuePair(Of String, Action(Of fPrint))("Snapshot (time and note only)", Sub(f) f.PrepareShotReport(Now.ToFileTimeUtc(), "Yard lights left on.", makepicture("Yard snapshot"))))
        reports.Add(New KeyValuePair(Of String, Action(Of fPrint))("Alarms", Sub(f) f.PrepareAlarmReport("admin", Date.Today.AddDays(-1), Date.Today, alarmrecords())))
        reports.Add(New KeyValuePair(Of String, Action(Of fPrint))("Devices", Sub(f) f.PrepareDeviceReport("admin", "North", devicerecords())))
        reports.Add(New KeyValuePair(Of String, Action(Of fPrint))("Transaction", Sub(f) f.PrepareTransactionReport("Till 2 receipt 4711" & vbCrLf & "1 x Coffee        2.40" & vbCrLf & "1 x Sandwich      4.90" & vbCrLf & "Total             7.30")))
        reports.Add(New KeyValuePair(Of String, Action(Of fPrint))("Event rules", Sub(f) f.PrepareEventsReport(0, "admin", "North", eventrecords())))
        ' The pairing report gets the device rows directly, sorted by id.
        reports.Add(New KeyValuePair(Of String, Action(Of fPrint))("Camera pairing", Sub(f) f.PreparePairingReport(0, "admin", "North", ats.maincontext.servers(0).serverdataset.DEVICES.Select("", "id"))))
        ' The system log report takes its records from what logviewer exports when the button is
        ' clicked.
        reports.Add(New KeyValuePair(Of String, Action(Of fPrint))("System log (the log below)", Sub(f) f.PrepareSystemLogReport("admin", Date.Today, Date.Today, 1, "", logrecords())))
        reports.Add(New KeyValuePair(Of String, Action(Of fPrint))("Servers", Sub(f) f.PrepareServerReport("admin", serverrecords())))
        reports.Add(New KeyValuePair(Of String, Action(Of fPrint))("Servers and their users", Sub(f) f.PrepareServerUserReport("admin", serverrecords())))
        reports.Add(New KeyValuePair(Of String, Action(Of fPrint))("Users and their servers", Sub(f) f.PrepareUserServerReport("admin", userrecords())))
        ' Buttons go in two columns 330 pixels apart and rows 36 pixels apart. For i = 5 that
        ' gives x 338 and y 112.
        For i = 0 To reports.Count - 1
            ' These locals are declared inside the loop body, so each button's lambda keeps its
            ' own report, title and orientation.
            Dim prepare = reports(i).Value
            ' Only the Alarms report is laid out in landscape.
            Dim landscape = reports(i).Key = "Alarms"
            Dim title = reports(i).Key
            addbutton(page, title, 8 + (i Mod 2) * 330, 40 + (i \ 2) * 36, 320, Sub() showreport(title, prepare, landscape))
        Next
    End Sub

    Private Sub showreport(title As String, prepare As Action(Of fPrint), landscape As Boolean)
        Dim form As New fPrint
        ' The report is prepared before UpdateWindow and Show. UpdateWindow is given this window's
        ' location and size.
        prepare(form)
        form.UpdateWindow(landscape, Location, Size)
        ' The report is shown as a modeless window owned by this form.
        form.Show(Me)
        report("fPrint", title & " report shown")
    End Sub

    Private Shared Function alarmrecords() As List(Of fPrint.PrintAlarmRecord)
        Dim list As New List(Of fPrint.PrintAlarmRecord)
        ' Each row holds the time, device, source, data and state. The state decides both the open
        ' flag and whether a comment is attached.
        For Each alarm In New String()() {New String() {"08:12", "Gate", "Motion", "Fence east", "open"}, New String() {"11:15", "Yard", "Line crossing", "Zone 1", ""}, New String() {"13:30", "Gate", "Door contact", "Input 1", "closed"}}
            ' Only "open" sets alarmopen, and only "closed" gets the tagged comment string. The
            ' Yard row has neither.
            list.Add(New fPrint.PrintAlarmRecord With {.alarmopen = alarm(4) = "open", .alarmtime = Date.Today.ToShortDateString() & " " & alarm(0), .alarmdevice = alarm(1), .alarmsource = alarm(2), .alarmdata = alarm(3),
                                                       .alarmcomment = If(alarm(4) = "closed", "<ateascomment>" & Now.ToFileTimeUtc() & "|0|1002|Checked on site", "")})
        Next
        Return list
    End Function

    Private Shared Function devicerecords() As List(Of fPrint.PrintDeviceRecord)
        ' Device rows sorted by id become records with a fixed type, address, port and user. A ptz
        ' value of 1 prints "yes".
        Return ats.maincontext.servers(0).serverdataset.DEVICES.Select("", "id").Select(Function(d) New fPrint.PrintDeviceRecord With {
            .id = CStr(d.id), .name = d.name, .type = "IP camera", .address = "127.0.0.1", .port = "80", .user = "service", .ptz = If(d.ptz = 1, "yes", "no"), .rule = If(d.port = 1, "motion", "")}).ToList()
    End Function

    ''' <summary>Gate's motion starts live view and recording on Gate and mails; Yard's line crossing calls Lobby.</summary>
    Private Shared Function eventrecords() As List(Of fPrint.PrintEventDeviceRecord)
        Dim gate As New fPrint.PrintEventDeviceRecord With {.deviceid = 1}
        ' The source for Gate is cast from the number 1, while Yard's source is named as
        ' COMPLEXEVENT.
        Dim motion As New fPrint.PrintEventSourceRecord With {.devicesourceid = CType(1, DeviceSource)}
        motion.eventhandlelist.Add(New fPrint.PrintEventHandleRecord With {.serverid = 1, .deviceid = 1, .haslive = True, .hasrecord = True, .hasemail = True})
        gate.eventsourcelist.Add(motion)
        Dim yard As New fPrint.PrintEventDeviceRecord With {.deviceid = 2}
        Dim line As New fPrint.PrintEventSourceRecord With {.devicesourceid = DeviceSource.COMPLEXEVENT}
        line.eventhandlelist.Add(New fPrint.PrintEventHandleRecord With {.serverid = 1, .deviceid = 4, .haspreset = True, .hasoutput = True, .hasurl = True})
        yard.eventsourcelist.Add(line)
        Return New List(Of fPrint.PrintEventDeviceRecord) From {gate, yard}
    End Function

    ''' <summary>The system log as the log viewer exports it.</summary>
    Private Function logrecords() As List(Of cLogRecord)
        ' Each exported log item is copied field by field into a cLogRecord for the system log
        ' report.
        Return logviewer.Export().Select(Function(item) New cLogRecord With {.datetext = item.datetext, .username = item.username, .actioncoretext = item.actiontext, .actiondetailtext = item.actiondata}).ToList()
    End Function

    Private Shared Function serverrecords() As List(Of fPrint.PrintServerRecord)
        Dim context = ats.maincontext
        ' The device count comes from the rows of the DEVICES table, while maxdevices is fixed at
        ' "16".
        Dim server As New fPrint.PrintServerRecord With {.serverid = 1, .name = context.servers(0).name, .lan = context.servers(0).lanaddress, .wan = "", .maxdevices = "16",
                                                       .actualdevices = CStr(context.servers(0).serverdataset.DEVICES.Rows.Count), .profile = context.servers(0).profile,
                                                       .userlist = userrecords().Select(Function(u) New fPrint.PrintUserRecord With {.userid = u.userid, .username = u.username, .group = u.group, .profile = u.profile}).ToList()}
        Return New List(Of fPrint.PrintServerRecord) From {server}
    End Function

    Private Shared Function userrecords() As List(Of fPrint.PrintUserRecord)
        Dim context = ats.maincontext
        ' Users are sorted by name, and the id is read through the row's indexer. Id 1 becomes an
        ' administrator with the full profile, and every other id becomes an operator with view.
        Return context.admindataset.USERS.Select("", "username").Select(Function(u) New fPrint.PrintUserRecord With {.userid = CInt(u("id")), .username = u.username, .group = If(CInt(u("id")) = 1, "Administrators", "Operators"), .profile = If(CInt(u("id")) = 1, "full", "view"),
            .serverlist = New List(Of fPrint.PrintServerRecord) From {New fPrint.PrintServerRecord With {.serverid = 1, .name = context.servers(0).name, .lan = context.servers(0).lanaddress, .profile = context.servers(0).profile}}}).ToList()
    End Function

End Class
