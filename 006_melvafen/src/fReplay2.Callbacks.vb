' Handles the replies that arrive for the replay form: media record stats, preview events and
' bookmarks, alarm pages and alarm comments, metadata export pages and metadata search results and
' status. Each callback first checks a session id, search id or flag held by the form, so replies
' to an older or cancelled request are dropped. The event callback loads bookmarks once the event
' grid is filled. The export and search callbacks share a paging scheme: the latest timestamp
' seen, plus a count of records at that timestamp, tells the server where the next page starts.
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.UI
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports atsobservercommon
Imports atscommon
Imports atsasqlnet
Imports System.Security.Cryptography
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils

Partial Public Class fReplay2
    Inherits telmevia.fSkin

#Region " Windows Forms Designer "
#End Region

#Region " Public Events "

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Keeps only the record rows the user may play back, stores them in savedrecordrows and then
    ''' builds and shows the day or hour grid.
    ''' </summary>
    Public Sub MediaLoadStatsCallback(ByVal servercontext As Short, ByVal sessionid As Long, ByVal recordrows As atsobservercommon.galvefen.RecordRow())
        ' Results from a session older than galvefen.sessionid2 are dropped, so a late reply from
        ' an earlier load cannot overwrite the current one.
        If sessionid < galvefen.sessionid2 Then
            Exit Sub
        End If

        'Redim the savedrecordrows
        Dim cnt As Integer
        ' Controls are unlocked before the filtering, so the early exit for an empty result below
        ' leaves them unlocked too.
        galvefen.LockControls(False, medialockcontrols)
        ' The array is sized for every incoming row first; cnt counts the rows kept, and the array
        ' is cut back to that count after the loop.
        ReDim savedrecordrows(recordrows.Length - 1)
        cnt = 0
        'copy the recordrows array into the savedrecordrows array
        'as we do this, we check if the logged in user has camera permission for each record
        Dim restrictionstore As Dictionary(Of Short, Object) = Nothing
        ' In backup preview no restriction dictionary is fetched, so restrictionstore stays
        ' Nothing and is read only in the non-backup branch of the loop.
        If Not previewisbackup Then
            restrictionstore = maincontext.security.GetRestrictionDictionary(servercontext, SecurityCommon.CameraPermissions.cameraplaybackrecord + SecurityCommon.CameraPermissions.cameraplayback + SecurityCommon.CameraPermissions.cameraview)
        End If
        For n = 0 To recordrows.Length - 1
            Dim rowcamera As Short = recordrows(n).rowdeviceid
            Dim permissionallowed As Boolean
            If Not previewisbackup Then
                ' An empty dictionary means no camera restriction, so every row passes; otherwise
                ' the device id must be a key. With keys 3 and 5, a row of device 4 is dropped.
                permissionallowed = (restrictionstore.Count = 0 OrElse restrictionstore.ContainsKey(rowcamera))
            Else
                ' In backup preview one common permission decides for every row alike, so either
                ' all rows are kept or none.
                permissionallowed = maincontext.security.GetCommonPermission(SecurityCommon.CommonPermissions.backup)
            End If
            If permissionallowed Then
                savedrecordrows(cnt) = recordrows(n)
                cnt = cnt + 1
            End If
        Next
        ' With cnt = 0 this resizes to upper bound -1, which gives an empty array rather than an
        ' error.
        ReDim Preserve savedrecordrows(cnt - 1)
        medialoadingimage.Visible = False
        ' With no permitted rows the no-data message is shown and neither grid is built.
        If cnt = 0 Then
            nodatamessage.Visible = True
            Exit Sub
        End If

        ' The day view is built on every load, even when the hour button is checked; showmediaview
        ' then picks which grid is made visible.
        Call createdayview()
        Call showmediaview()

    End Sub

    ''' <summary>
    ''' Shows the day grid or the hour grid of dayselected, as the day and hour buttons choose.
    ''' </summary>
    Private Sub showmediaview()
        If daybutton.Checked Then
            ' The label spans the dates of the first and last day columns; UBound gives the index
            ' of the last column.
            Me.mediadatelabel.Text = Format(getdaydate(daycolumns(0)), "d . M . yyyy") + " - " + Format(getdaydate(daycolumns(UBound(daycolumns))), "d . M . yyyy")
            mediagridcontrol1.Visible = True
        Else
            ' The hour grid is rebuilt for dayselected on every call, not cached.
            Call createhourview(dayselected)
            Me.mediadatelabel.Text = Format(getdaydate(dayselected), "d . M . yyyy")
            mediagridcontrol2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Fills the event grid for the current preview, then asks for its bookmarks.
    ''' </summary>
    Public Sub MediaLoadEventsCallback(ByVal servercontext As Short, ByVal firststamp As Long, ByVal laststamp As Long, ByVal eventstore As SortedList(Of Short, List(Of atsobservercommon.galvefen.ReplayEvent)))
        Dim newrow As atscommon.GridData.EVENTLISTRow
        Dim rowid As Integer
        Dim replayitem As atsobservercommon.galvefen.ReplayEvent
        Dim eventtime As DateTime

        ' The callback is ignored unless events are enabled and it matches the current preview's
        ' server, device and stamp range. Only the first device in the store is checked and
        ' listed; an empty store is a preview without events.
        If eventstore.Count = 0 Then eventstore.Add(previewdeviceid, New List(Of atsobservercommon.galvefen.ReplayEvent))
        If Not eventsflag OrElse previewservercontext <> servercontext OrElse previewdeviceid <> eventstore.Keys(0) OrElse previewfirststamp <> firststamp OrElse previewlaststamp <> laststamp Then
            Exit Sub
        End If

        ' BeginDataUpdate and EndDataUpdate bracket the row additions so the grid is refreshed
        ' once, not per row. Row ids are numbered from 1 on each call.
        eventgrid.BeginDataUpdate()
        rowid = 1
        For n = 0 To eventstore.Values(0).Count - 1
            replayitem = eventstore.Values(0)(n)
            ' eventtimestamp is a UTC Windows file time; it is converted to local time and passed
            ' through RoundSecond for display, while the raw value is kept in timestamp.
            eventtime = DateTime.FromFileTimeUtc(replayitem.eventtimestamp).ToLocalTime.RoundSecond
            newrow = eventlisttable.NewEVENTLISTRow
            newrow.id = rowid
            newrow.time = eventtime
            newrow.device = atsobservercommon.galvefen.GetEventDeviceText(maincontext, replayitem.eventsourceid, "", "")
            newrow.source = atsobservercommon.galvefen.GetEventSourceText(maincontext, replayitem.eventsourceid, "")
            newrow.data = replayitem.eventdata
            newrow.sourceid = replayitem.eventsourceid
            newrow.timestamp = replayitem.eventtimestamp
            newrow.streamid = replayitem.eventstreamid
            eventlisttable.AddEVENTLISTRow(newrow)
            rowid = rowid + 1
        Next
        eventgrid.EndDataUpdate()

        ' Bookmarks are requested only after the events of the same preview have been listed.
        Call loadbookmarks()

    End Sub

    ''' <summary>
    ''' Fills the bookmark grid for the current preview; it uses the same server, device and
    ''' stamp-range check as the event callback, gated by bookmarksflag.
    ''' </summary>
    Public Sub MediaLoadBookmarksCallback(ByVal servercontext As Short, ByVal firststamp As Long, ByVal laststamp As Long, ByVal bookmarkstore As SortedList(Of Short, List(Of atsobservercommon.galvefen.ReplayBookmark)))
        Dim newrow As atscommon.GridData.BOOKMARKRow
        Dim rowid As Integer
        Dim bookmark As atsobservercommon.galvefen.ReplayBookmark
        Dim bookmarktime As DateTime

        ' An empty store gets an empty list under previewdeviceid, so the Keys(0) check below
        ' passes and the grid simply gets no rows.
        If bookmarkstore.Count = 0 Then bookmarkstore.Add(previewdeviceid, New List(Of atsobservercommon.galvefen.ReplayBookmark))
        If Not bookmarksflag OrElse previewservercontext <> servercontext OrElse previewdeviceid <> bookmarkstore.Keys(0) OrElse previewfirststamp <> firststamp OrElse previewlaststamp <> laststamp Then
            Exit Sub
        End If

        bookmarkgrid.BeginDataUpdate()
        rowid = 1
        For n = 0 To bookmarkstore.Values(0).Count - 1
            bookmark = bookmarkstore.Values(0)(n)
            bookmarktime = DateTime.FromFileTimeUtc(bookmark.bookmarktimestamp).ToLocalTime.RoundSecond
            ' The creation time is converted separately from the bookmarked moment, so both can be
            ' shown.
            Dim created As DateTime = DateTime.FromFileTimeUtc(bookmark.bookmarkcreatedtimestamp).ToLocalTime.RoundSecond
            newrow = bookmarktable.NewBOOKMARKRow
            newrow.id = rowid
            newrow.time = bookmarktime
            ' The display name is looked up from the internal user id, and the id itself is also
            ' kept in the row.
            newrow.user = galvefen.GetUserName(maincontext, bookmark.bookmarkuserinternalid)
            newrow.created = created
            newrow.name = bookmark.bookmarkname
            newrow.bookmarkid = bookmark.bookmarkid
            newrow.timestamp = bookmark.bookmarktimestamp
            newrow.userinternalid = bookmark.bookmarkuserinternalid
            newrow.description = bookmark.bookmarkdescription
            bookmarktable.AddBOOKMARKRow(newrow)
            rowid = rowid + 1
        Next
        bookmarkgrid.EndDataUpdate()

    End Sub

    ''' <summary>
    ''' A page of the alarm list: records split by ChrW(30) after a leading empty one, fields by
    ''' ChrW(31): alarmid, status, timestamp, systemid, eventsourceid, streamid, data and the
    ''' comments (solutionlong). nextpage tells whether a page follows.
    ''' </summary>
    Public Sub AlarmLoadCallback(ByVal sessionid As Long, ByVal alarmdata As String, ByVal nextpage As Boolean)
        ' Pages from an alarm session older than galvefen.sessionid7 are dropped, as are all pages
        ' while alarms are disabled.
        If Not alarmsflag OrElse sessionid < galvefen.sessionid7 Then
            Exit Sub
        End If

        ' Splitting gives a leading empty record, so the loop starts at index 1. Data holding two
        ' records gives three entries, and rows are added from indexes 1 and 2.
        Dim records() As String = StringHelper.SafeSplit(1, alarmdata)
        alarmgrid.BeginDataUpdate()
        For n = 1 To records.Length - 1
            Dim fields() As String = StringHelper.SafeSplit(0, records(n))
            Dim alarm As GridData.ALARMEXRow = alarmexgridtable.NewALARMEXRow
            ' Each record must carry at least eight fields, read by fixed position in the order
            ' the summary lists.
            alarm.alarmid = fields(0)
            alarm.status = atscomm.Converter.ToInteger(fields(1))
            alarm.timestamp = atscomm.Converter.ToLong(fields(2))
            alarm.timevalue = DateTime.FromFileTimeUtc(alarm.timestamp).ToLocalTime.RoundSecond
            alarm.systemid = atscomm.Converter.ToInteger(fields(3))
            alarm.eventsourceid = atscomm.Converter.ToInteger(fields(4))
            alarm.streamid = atscomm.Converter.ToInteger(fields(5))
            alarm.data = fields(6)
            alarm.solutionlong = fields(7)
            alarm.solutionshort = getalarmcommentshort(alarm.solutionlong)
            ' The admin context for the alarm's system is used when one exists; if GetAdminContext
            ' returns Nothing, the binary If falls back to maincontext.
            Dim context As MasterAdminContext = If(galvefen.GetAdminContext(alarm.systemid), maincontext)
            alarm.device = galvefen.GetEventDeviceText(context, alarm.eventsourceid, "", "")
            alarm.deviceprint = alarm.device
            alarm.source = galvefen.GetEventSourceText(context, alarm.eventsourceid, "")
            alarmexgridtable.AddALARMEXRow(alarm)
        Next
        alarmgrid.EndDataUpdate()
        ' The next-page flag is kept for later paging before the alarm controls are unlocked.
        alarmnextpage = nextpage
        Call unlockalarms()

    End Sub

    ''' <summary>
    ''' The comments of an alarm after one was added to it.
    ''' </summary>
    Public Sub AlarmCommentCallback(ByVal sessionid As Long, ByVal alarmid As String, ByVal solutionlong As String)
        If Not alarmsflag OrElse sessionid < galvefen.sessionid7 Then
            Exit Sub
        End If

        ' Select() with no filter returns every row, so this is a linear scan, and every row with
        ' the given alarmid is updated.
        For Each alarm As GridData.ALARMEXRow In alarmexgridtable.Select()
            If alarm.alarmid = alarmid Then
                alarm.solutionlong = solutionlong
                alarm.solutionshort = getalarmcommentshort(solutionlong)
            End If
        Next
        ' The selection handler is run again so that whatever it takes from the selected row picks
        ' up the new comments.
        Call alarmexgridhelper_SelectionChanged()
        Call unlockalarms()

    End Sub

    ''' <summary>
    ''' A page of the metadata export: the records, as fChart's MetaDataExportCallback takes them,
    ''' are written to the export file, one a line, and the next page is asked for while pages
    ''' come full.
    ''' </summary>
    Public Sub MetaDataExportCallback(ByVal servercontext As Short, ByVal searchid As Long, ByVal exportdata As String)
        ' Pages are ignored once the export has stopped or when they belong to another search id.
        If Not exportrunning OrElse searchid <> exportmetasearchid Then
            Exit Sub
        End If

        ' The reply "-1" is read as a page with no records: {""} has length 1, so the loop does
        ' nothing and the length check below closes the export.
        Dim records() As String = If(exportdata = "-1", {""}, StringHelper.SafeSplit(1, exportdata))
        For n = 1 To records.Length - 1
            Dim fields() As String = StringHelper.SafeSplit(0, records(n))
            ' For context -1, fields(0) holds a 1-based server number, and subtracting one gives
            ' the context; "3" becomes 2.
            Dim context As Short = If(servercontext = -1, CShort(atscomm.Converter.ToShort(fields(0), True) - 1), servercontext)
            Dim timestamp As Long = atscomm.Converter.ToLong(fields(4), True)
            Dim devicetext As String = galvefen.GetDeviceTextSimple(maincontext, context, atscomm.Converter.ToShort(fields(2), True))
            Dim sourcetext As String = galvefen.GetDeviceSourceText(maincontext, context, atscomm.Converter.ToShort(fields(2), True), atscomm.Converter.ToInteger(fields(1), True), "", False)
            ' Each record becomes one tab-separated line: local time, device text, source text and
            ' fields(3).
            exportwriter.WriteLine(String.Join(vbTab, Format(DateTime.FromFileTimeUtc(timestamp).ToLocalTime, "yyyy-MM-dd HH:mm:ss"), devicetext, sourcetext, fields(3)))
            ' The next page starts at the latest time written, after the records of that time.
            exportmetadataoffset += 1
            ' Trace, starting from an older stamp: records at T, T and T+1. After T the offset is
            ' 1 and the stamp is T; after the second T it is 2; after T+1 it is reset to 1 and the
            ' stamp becomes T+1. The offset therefore counts the records already written at the
            ' latest stamp.
            If timestamp > exportmetatimestamp Then
                exportmetatimestamp = timestamp
                exportmetadataoffset = 1
            End If
        Next

        ' A short page is taken as the last one. A page of exactly EXPORTPAGECOUNT records asks
        ' for another, so an export ending on a full page ends with an empty or "-1" reply.
        If records.Length - 1 < EXPORTPAGECOUNT Then
            Call closemetadataexport()
            Exit Sub
        End If
        ' The request carries the same search id and filter strings, the new start stamp, the
        ' fixed last stamp, the page size and the offset inside the start stamp.
        Dim command = {"metadata", "export", atscomm.Converter.ToString(exportmetasearchid), exportmetadeviceorobjectdata, exportmetasourceorelementdata, exportmetasourceuserdata, atscomm.Converter.ToString(exportmetatimestamp), atscomm.Converter.ToString(exportmetalasttimestamp), atscomm.Converter.ToString(EXPORTPAGECOUNT), atscomm.Converter.ToString(exportmetadataoffset), "0"}
        ' Context -1 sends through the admin commander, otherwise through that server's commander;
        ' if sending fails, the export is closed and error text 1 or 2 is shown to match.
        If Not If(exportmetaservercontext = -1, maincontext.admincommander, maincontext.servercommanders(exportmetaservercontext)).SendCommand(command) Then
            Call closemetadataexport()
            galvefen.MessageBox(Me, galvefen.GetText("common", If(exportmetaservercontext = -1, 1, 2)), MsgBoxStyle.Critical, galvefen.msgboxtitle)
            Exit Sub
        End If
        ' Turning exporttimer off and on again restarts its count from this page.
        exporttimer.Enabled = False
        exporttimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Takes one metadata search hit, builds its display texts and access flag, stores it in
    ''' searchtotallist and shows it as a viewer or a list row.
    ''' </summary>
    Public Sub MetaSearchResultCallback(ByVal servercontext As Short, ByVal searchid As Long, ByVal sourceorelementid As Integer, ByVal deviceorobjectid As Integer, ByVal data As String, ByVal timestamp As Long, ByVal stoptimestamp As Long)
        Dim servertext, devicetext, sourcetext As String
        Dim eventsourceid As Integer
        Dim accessflag As Boolean
        Dim result As SearchResult
        Dim elementtype As Integer
        Dim recordoffset As Short

        If Not metasearchrunning OrElse searchid <> metasearchid Then
            Exit Sub
        End If

        ' Context -1 marks an object and element hit. It is always accessible, and its names come
        ' from the object and element lookups, not the camera restriction dictionary.
        If servercontext = -1 Then
            accessflag = True
            servertext = ""
            devicetext = galvefen.GetObjectName(maincontext, deviceorobjectid)
            sourcetext = galvefen.GetElementName(maincontext, deviceorobjectid, sourceorelementid, True, elementtype)
            ' Display text is the id, followed by " - " and the name when a name is found: id 12
            ' named Gate gives "12 - Gate".
            devicetext = atscomm.Converter.ToString(deviceorobjectid) + If(devicetext <> "", " - " + devicetext, "")
            sourcetext = atscomm.Converter.ToString(sourceorelementid) + If(sourcetext <> "", " - " + sourcetext, "")
            eventsourceid = CommonShared.GetExternalEventSource(deviceorobjectid, elementtype)
        Else
            ' The restriction dictionary is cached for the last server context seen and fetched
            ' again only when the context changes; the status callback resets the cache to -1.
            If servercontext <> searchrestrictioncontext Then
                searchrestrictioncontext = servercontext
                searchrestrictionstore = maincontext.security.GetRestrictionDictionary(servercontext, SecurityCommon.CameraPermissions.cameraplaybackrecord + SecurityCommon.CameraPermissions.cameraplayback + SecurityCommon.CameraPermissions.cameraview)
            End If
            accessflag = (searchrestrictionstore.Count = 0 OrElse searchrestrictionstore.ContainsKey(CShort(deviceorobjectid)))
            servertext = galvefen.GetServerName(maincontext, servercontext)
            devicetext = galvefen.GetDeviceName(maincontext, servercontext, CShort(deviceorobjectid), 0, recordoffset)
            sourcetext = galvefen.GetDeviceSourceText(maincontext, servercontext, CShort(deviceorobjectid), sourceorelementid, "", False)
            ' For source id 1000, eventsourceid keeps its default of 0.
            If sourceorelementid <> 1000 Then
                eventsourceid = CommonShared.GetDeviceEventSource(CShort(servercontext + 1), CShort(deviceorobjectid), sourceorelementid)
            End If
            ' GetDeviceName returns recordoffset through its last argument. When it is non-zero,
            ' the device id may be remapped, and the names are then looked up again for the new
            ' id.
            If recordoffset <> 0 Then
                Dim offsetdeviceid As Short = applyrecordoffset(maincontext, servercontext, CShort(deviceorobjectid), recordoffset)
                If offsetdeviceid <> deviceorobjectid Then
                    deviceorobjectid = offsetdeviceid
                    devicetext = galvefen.GetDeviceName(maincontext, servercontext, CShort(deviceorobjectid))
                    sourcetext = galvefen.GetDeviceSourceText(maincontext, servercontext, CShort(deviceorobjectid), sourceorelementid, "", False)
                End If
            End If
            ' Servers are shown 1-based, so context 0 with a name reads "1 - " plus the name.
            servertext = atscomm.Converter.ToString(servercontext + 1) + If(servertext <> "", " - " + servertext, "")
            devicetext = atscomm.Converter.ToString(deviceorobjectid) + If(devicetext <> "", " - " + devicetext, "")
        End If

        ' The result keeps the raw ids and stamps beside the display texts; tableserverid is
        ' 1-based like the server text.
        result = New SearchResult With {.accessflag = accessflag, .servercontext = servercontext, .deviceorobjectid = deviceorobjectid, .timestamp = timestamp, .eventsourceid = eventsourceid}
        With result
            .tablestarttime = DateTime.FromFileTimeUtc(timestamp).ToLocalTime
            ' A stop stamp of zero or less leaves the stop time at DateTime.MinValue.
            .tablestoptime = If(stoptimestamp > 0, DateTime.FromFileTimeUtc(stoptimestamp).ToLocalTime, DateTime.MinValue)
            .tableserver = servertext
            .tabledevice = devicetext
            .tablesource = sourcetext
            .tabledata = data
            .tablestarttimestamp = timestamp
            .tablestoptimestamp = stoptimestamp
            .tableserverid = servercontext + 1
            .tabledeviceorobjectid = deviceorobjectid
            .tablesourceorelementid = sourceorelementid
            .tableeventsourceid = eventsourceid
        End With
        searchtotallist.Add(result)

        ' Style 0 opens viewers only for accessible hits among the first METAVIEWERCOUNT results;
        ' other styles add a list row for each accessible hit. searchresultcount counts
        ' inaccessible hits too, so positions can skip.
        If metasearchstyle = 0 Then
            If searchresultcount < METAVIEWERCOUNT AndAlso result.accessflag Then
                Call openvideoposition(searchresultcount, result)
            End If
        ElseIf result.accessflag Then
            Call addrowposition(searchresultcount + 1, result)
        End If

        searchresultcount = searchresultcount + 1
        ' The offset and stamp follow the same rule as the export: the offset counts hits at the
        ' latest timestamp seen.
        metasearchdataoffset = metasearchdataoffset + 1
        If timestamp > metasearchtimestamp Then
            metasearchtimestamp = timestamp
            metasearchdataoffset = 1
        End If

        ' Only non-empty data is added to the hint list.
        If data <> "" Then
            Call adddatatohintlist(data)
        End If

    End Sub

    ''' <summary>
    ''' Ends the running search: controls are re-enabled and the paging buttons are set.
    ''' </summary>
    Public Sub MetaSearchStatusCallback(ByVal servercontext As Short, ByVal searchid As Long, ByVal status As Integer)
        If Not metasearchrunning OrElse searchid <> metasearchid Then
            Exit Sub
        End If

        ' Clearing the cached context makes the next search fetch the restriction dictionary
        ' again.
        searchrestrictioncontext = -1
        metaloadingimage.Visible = False
        metasearchbutton.Enabled = True
        metasearchcombo.Enabled = True
        metasearchstylepanel.Enabled = True
        metasearchrunning = False
        metapreviousbutton.Enabled = (metasearchpageoffset > 0)
        ' Next is enabled only when the page came back full, that is, when the count of results
        ' equals metasearchcount.
        metanextbutton.Enabled = (searchresultcount = metasearchcount)
        If searchresultcount = 0 Then
            noresultlabel.Visible = True
        End If

    End Sub

#End Region

    ''' <summary>
    ''' These helpers are declared WithEvents so that their events can be handled with Handles
    ''' clauses on the form.
    ''' </summary>
    Private WithEvents alarmexgridhelper As atsobservercommon.SkinGridHelper(Of atscommon.GridData.ALARMEXRow)
    Private WithEvents metalistgridhelper As atsobservercommon.SkinGridHelper(Of atscommon.GridData.METALISTRow)
    Private WithEvents eventlistgridhelper As atsobservercommon.SkinGridHelper(Of atscommon.GridData.EVENTLISTRow)
    Private WithEvents bookmarkgridhelper As atsobservercommon.SkinGridHelper(Of atscommon.GridData.BOOKMARKRow)
    Private WithEvents metadevicegridhelper As atsobservercommon.SkinGridHelper(Of atscommon.GridData.METADEVICERow)
    Private WithEvents replaygridhelper1 As atsobservercommon.ReplayGridHelper
    Private WithEvents replaygridhelper2 As atsobservercommon.ReplayGridHelper

End Class
