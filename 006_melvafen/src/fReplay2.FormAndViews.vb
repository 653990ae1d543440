Imports atscommon
Imports atscomm
Imports atsobservercommon
Imports pritelio
Imports DevExpress.XtraGrid.Columns

Partial Public Class fReplay2
    Inherits telmevia.fSkin

    ''' <summary>
    ''' Builds the viewer arrays first because every loop and placemetaviewers below index them. It
    ''' then wires the viewer events, binds each grid to its table, creates the grid helpers and
    ''' fills the combos and the menu from the loaded texts and server list.
    ''' </summary>
    Private Sub fReplay2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The loop below runs to RECORDVIEWERCOUNT - 1, so that constant must not exceed the
        ' twelve record viewers listed here.
        recordviewers = New BaseViewer() {recordviewer1, recordviewer2, recordviewer3, recordviewer4, recordviewer5, recordviewer6, recordviewer7, recordviewer8, recordviewer9, recordviewer10, recordviewer11, recordviewer12}
        ' The loop below and MetaSearchResultCallback index this array up to METAVIEWERCOUNT - 1,
        ' so that constant must not exceed the sixteen search viewers listed here.
        metaviewers = New LiveViewer() {searchviewer1, searchviewer2, searchviewer3, searchviewer4, searchviewer5, searchviewer6, searchviewer7, searchviewer8, searchviewer9, searchviewer10, searchviewer11, searchviewer12, searchviewer13, searchviewer14, searchviewer15, searchviewer16}
        For i As Integer = 0 To RECORDVIEWERCOUNT - 1
            ' Tag holds the viewer's array index, so one shared handler can tell the viewers apart
            ' by sender.
            recordviewers(i).Tag = i
            ' Only the record viewers are opened here, with empty arguments. The search viewers
            ' are left unopened at load.
            recordviewers(i).Open(New Byte() {}, Nothing, Nothing, 0, 0)
            AddHandler recordviewers(i).Click, AddressOf recordclickhandler
            AddHandler recordviewers(i).VideoDoubleClick, AddressOf recordvideodoubleclickhandler
            AddHandler recordviewers(i).CaptionDoubleClick, AddressOf recordcaptiondoubleclickhandler
        Next
        For i As Integer = 0 To METAVIEWERCOUNT - 1
            metaviewers(i).Tag = i
            AddHandler metaviewers(i).Click, AddressOf metaviewerclickhandler
            AddHandler metaviewers(i).VideoDoubleClick, AddressOf metaviewerdoubleclickhandler
            AddHandler metaviewers(i).CaptionDoubleClick, AddressOf metaviewercaptiondoubleclickhandler
            AddHandler metaviewers(i).Connected, AddressOf metaviewerconnectedhandler
            AddHandler metaviewers(i).Seeked, AddressOf metaviewerseekedhandler
            AddHandler metaviewers(i).Reconnect, AddressOf metaviewerreconnecthandler
        Next
        ' Each grid is bound once to its table. The callbacks then only add rows to these tables,
        ' and loadevents and loadbookmarks only clear them, so the binding never has to be
        ' renewed.
        alarmgridcontrol.DataSource = alarmexgridtable
        metagridcontrol.DataSource = metalisttable
        eventgridcontrol.DataSource = eventlisttable
        bookmarkgridcontrol.DataSource = bookmarktable
        devicegridcontrol.DataSource = metadevicetable
        ' Only the device grid helper gets True and the Light style. It is the one
        ' searchcontrol_MetaContext reads several selected rows from.
        alarmexgridhelper = New SkinGridHelper(Of GridData.ALARMEXRow)(alarmgrid, False, SkinGridStyle.Normal)
        metalistgridhelper = New SkinGridHelper(Of GridData.METALISTRow)(metagrid, False, SkinGridStyle.Normal)
        eventlistgridhelper = New SkinGridHelper(Of GridData.EVENTLISTRow)(eventgrid, False, SkinGridStyle.Normal)
        bookmarkgridhelper = New SkinGridHelper(Of GridData.BOOKMARKRow)(bookmarkgrid, False, SkinGridStyle.Normal)
        metadevicegridhelper = New SkinGridHelper(Of GridData.METADEVICERow)(devicegrid, True, SkinGridStyle.Light)
        ' medialockcontrols is locked by mediasearchcombo_SelectedIndexChanged and unlocked by
        ' MediaLoadStatsCallback. alarmlockcontrols is locked by loadalarms and unlocked by
        ' unlockalarms. Both must exist before the first load in fReplay2_Shown.
        medialockcontrols = New Control() {mediasearchcombo, refreshbutton, daybutton, hourbutton}
        alarmlockcontrols = New Control() {todaybutton, timebackbutton, timenextbutton, calendarbutton, filterbutton, previousbutton, nextbutton}
        ' Texts are loaded before any GetText call below reads them.
        galvefen.LoadTexts(Me)
        accepttext = galvefen.GetText(Name, 102)
        minutetext = galvefen.GetText(Name, 11)
        loadingtext = galvefen.GetText(Name, 12)
        placemetaviewers()
        recordselector.AddToContainer(mediapreviewpanel)
        metaselector.AddToContainer(metapreviewpanel)
        ' Entries follow PREVIEWCOUNTS order, so the combo index is also the array index. Counts
        ' 12, 6, 4, 3 and 2 give 5, 10, 15, 20 and 30 minutes.
        For Each count As Integer In PREVIEWCOUNTS
            resolutioncombo.Properties.Items.Add(Converter.ToString(60 \ count) & " " & minutetext)
        Next
        ' Servers as "id - name"; backup servers hold recordings but take no metadata search.
        For Each serverid As Integer In galvefen.maincontext.serverids
            ' Server ids are 1-based while the servers list is 0-based. Servers that are Nothing
            ' or have profile "NO" are left out of both combos.
            Dim server As MasterServerContext = galvefen.maincontext.servers(serverid - 1)
            If server Is Nothing OrElse server.profile = "NO" Then Continue For
            mediasearchcombo.Properties.Items.Add(Converter.ToString(serverid) & " - " & server.name)
            If Not server.backup Then metasearchcombo.Properties.Items.Add(Converter.ToString(serverid) & " - " & server.name)
        Next
        ' These entries are appended after the server entries. Their indexes are recorded so
        ' metasearchcombo_SelectedIndexChanged can tell them from server items.
        If ismetadatacentralized() Then
            metasearchcombo.Properties.Items.Add(galvefen.GetText(Name, 14))
            metaadmincentralizeindex = metasearchcombo.Properties.Items.Count - 1
        End If
        If galvefen.maincontext.admindataset.OBJECTS.Count > 0 Then
            metasearchcombo.Properties.Items.Add(galvefen.GetText(Name, 15))
            metaadminobjectindex = metasearchcombo.Properties.Items.Count - 1
        End If
        mediacontentlistbox.Items.Add(galvefen.GetText(Name, 16))
        mediacontentlistbox.Items.Add(galvefen.GetText(Name, 17))
        ' The keys "alarms", "media", "metadata" and "scene" are the names mainmenubar_MenuClick
        ' compares and fReplay2_Shown forces.
        mainmenubar.AddMenuItem("alarms", galvefen.GetText(Name, 2))
        mainmenubar.AddMenuItem("media", galvefen.GetText(Name, 3))
        mainmenubar.AddMenuItem("metadata", galvefen.GetText(Name, 6))
        mainmenubar.AddMenuItem("scene", galvefen.GetText(Name, 9))
        mainmenubar.Draw()
    End Sub

    ''' <summary>
    ''' The record viewers of a preview hour for each entry of resolutioncombo.
    ''' </summary>
    Private Shared ReadOnly PREVIEWCOUNTS() As Integer = {12, 6, 4, 3, 2}

    ''' <summary>
    ''' Set by AlarmLoadCallback from its nextpage argument and read by unlockalarms to enable the
    ''' next button.
    ''' </summary>
    Private alarmnextpage As Boolean

    ''' <summary>
    ''' Setting SelectedIndex below raises each combo's handler, so showing the form starts the
    ''' media statistics load and the metadata device listing before the first alarm page is
    ''' requested.
    ''' </summary>
    Private Sub fReplay2_Shown(ByVal sender As telmevia.fSkin) Handles Me.Shown
        ' Layout is redone once the form has its final size. Load already placed the viewers once.
        metasearchpanel_SizeChanged(Me, EventArgs.Empty)
        placemetaviewers()
        mainmenubar.ForceItem("alarms")
        ' The metadata of today.
        fromdateedit.DateTime = Now.Date
        ' The end is the following midnight, so the range covers the whole of today.
        todateedit.DateTime = Now.Date.AddDays(1)
        ' Index 0 makes resolutioncombo_SelectedIndexChanged set previewresolution to 3600 \ 12 =
        ' 300 seconds.
        resolutioncombo.SelectedIndex = 0
        mediacontentlistbox.SelectedIndex = 0
        ' Guarded because an empty combo has no index 0. When it is set, the handler sends the
        ' first loadstats request.
        If mediasearchcombo.Properties.Items.Count > 0 Then mediasearchcombo.SelectedIndex = 0
        If metasearchcombo.Properties.Items.Count > 0 Then metasearchcombo.SelectedIndex = 0
        loadalarms(0)
    End Sub

    ''' <summary>
    ''' The filter timer is stopped first so it cannot fire while the receivers, the export and the
    ''' viewers are being closed.
    ''' </summary>
    Private Sub fReplay2_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        filtertimer.Enabled = False
        closesearchreceiver()
        closemediapreviewreceiver()
        closemetadataexport()
        hidevideopositions()
        For Each viewer As BaseViewer In recordviewers
            viewer.Close()
        Next
        For Each viewer As LiveViewer In metaviewers
            viewer.Close()
        Next
    End Sub

    Private Sub mainmenubar_MenuClick(ByVal name As String) Handles mainmenubar.MenuClick
        alarmpanel.Visible = (name = "alarms")
        ' The media menu shows exactly one of two panels, picked by previewpanelactive.
        servermediapanel.Visible = (name = "media" AndAlso Not previewpanelactive)
        serverpreviewpanel.Visible = (name = "media" AndAlso previewpanelactive)
        metasearchpanel.Visible = (name = "metadata")
        scenepanel.Visible = (name = "scene")
    End Sub

    ''' <summary>
    ''' Unlocks the alarm buttons after an answer of the administrator server, the paging buttons
    ''' as the page allows.
    ''' </summary>
    Private Sub unlockalarms()
        galvefen.LockControls(False, alarmlockcontrols)
        ' Page 0 disables previous. Next follows the last page's nextpage flag.
        previousbutton.Enabled = (pageindex > 0)
        nextbutton.Enabled = alarmnextpage
        alarmloadingimage.Visible = False
        commentloadingimage.Visible = False
        ' Clearing alarmsflag makes AlarmLoadCallback and AlarmCommentCallback ignore replies
        ' until the flag is set again, as loadalarms does.
        alarmsflag = False
    End Sub

    Private Sub timebackbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles timebackbutton.Click, timenextbutton.Click
        ' Both ends move by the range length. A 3-day range from day 10 to day 12 moves back to
        ' days 7 to 9, and the reload starts at page 0.
        Dim days As Integer = If(sender Is timebackbutton, -alarmdaycount, alarmdaycount)
        alarmfirstday = alarmfirstday.AddDays(days)
        alarmlastday = alarmlastday.AddDays(days)
        loadalarms(0)
    End Sub

    Private Sub todaybutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles todaybutton.Click
        alarmfirstday = Now.Date
        alarmlastday = alarmfirstday
        alarmdaycount = 1
        loadalarms(0)
    End Sub

    Private Sub filterbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles filterbutton.Click
        togglefilterpanel()
    End Sub

    ''' <summary>
    ''' Chooses the server (or backup server) whose recordings the media overview shows and asks it
    ''' for their statistics, answered by MediaLoadStatsCallback.
    ''' </summary>
    Private Sub mediasearchcombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mediasearchcombo.SelectedIndexChanged, refreshbutton.Click
        If mediasearchcombo.SelectedIndex = -1 Then Exit Sub
        ' Items read "id - name" with the 1-based server id from fReplay2_Load. Subtracting 1
        ' gives the 0-based context used to index servers and servercommanders.
        Dim servercontext As Short = CShort(galvefen.ParseIDI(CStr(mediasearchcombo.SelectedItem)) - 1)
        ' The preview receiver is reconnected only when the server changes. A refresh on the same
        ' server keeps it.
        If servercontext <> previewservercontext Then
            closemediapreviewreceiver()
            previewservercontext = servercontext
            connectmediapreviewreceiver()
        End If
        previewisbackup = galvefen.maincontext.servers(servercontext).backup
        ats.sessionid2 += 1
        ' The request carries the current session id, which MediaLoadStatsCallback compares so
        ' that replies to older requests are dropped.
        If Not galvefen.maincontext.servercommanders(previewservercontext).SendCommand({"media", "loadstats", Converter.ToString(galvefen.sessionid2)}) Then
            ' On a failed send nothing has been locked or shown yet, so the controls stay usable.
            galvefen.MessageBox(Me, galvefen.GetText("common", 2), MsgBoxStyle.Critical, galvefen.msgboxtitle)
            Exit Sub
        End If
        ' Locked only after a successful send. MediaLoadStatsCallback unlocks them when the reply
        ' arrives.
        galvefen.LockControls(True, medialockcontrols)
        nodatamessage.Visible = False
        mediadatelabel.Text = loadingtext
        medialoadingimage.Visible = True
    End Sub

    Private Sub daybutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles daybutton.Click, hourbutton.Click
        ' With no rows, createdayview could not pick a day, so the buttons do nothing until data
        ' exists. The hour view is built inside showmediaview.
        If savedrecordrows Is Nothing OrElse savedrecordrows.Length = 0 Then Exit Sub
        If daybutton.Checked Then createdayview()
        showmediaview()
    End Sub

    ''' <summary>
    ''' Leaves the preview for the media grids.
    ''' </summary>
    Private Sub backmediabutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles backmediabutton.Click
        previewpanelactive = False
        closesearchreceiver()
        ' Index -1 leaves no record viewer selected.
        selectrecordviewer(-1, False)
        For Each viewer As BaseViewer In recordviewers
            viewer.Visible = False
        Next
        serverpreviewpanel.Visible = False
        servermediapanel.Visible = True
    End Sub

    ''' <summary>
    ''' Previews the hour in PREVIEWCOUNTS(index) parts; while the preview is shown it is loaded
    ''' again in those parts.
    ''' </summary>
    Private Sub resolutioncombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles resolutioncombo.SelectedIndexChanged
        If resolutioncombo.SelectedIndex = -1 Then Exit Sub
        ' Seconds per viewer slot: index 0 gives 3600 \ 12 = 300.
        previewresolution = 3600 \ PREVIEWCOUNTS(resolutioncombo.SelectedIndex)
        ' Times 10,000,000 converts seconds to 100-nanosecond file-time ticks, the unit of the
        ' stamps. 300 seconds become 3,000,000,000.
        previewnanoresolution = previewresolution * 10000000L
        ' The layout follows the new count every time. The preview itself is reloaded only while
        ' it is shown.
        placerecordviewers()
        If Not previewpanelactive Then Exit Sub
        closesearchreceiver()
        selectrecordviewer(-1, False)
        For Each viewer As BaseViewer In recordviewers
            viewer.Visible = False
        Next
        ' previewcounter is reset because synchronizepreview scans only the viewers below it.
        previewcounter = 0
        loadingimage.Visible = True
        connectmediasearchreceiver()
    End Sub

    Private Sub previewslider_ValueScroll(ByVal sender As Object) Handles previewslider.ValueScroll
        If recordselectedindex = -1 Then Exit Sub
        ' The slider maps linearly into the selected viewer's slot. The division is floating
        ' point, so value 50 of maximum 100 in a 300-second slot gives start + 1,500,000,000
        ' ticks.
        Dim timestamp As Long = recordviewers(recordselectedindex).userlong1 + CLng(previewslider.Value / previewslider.Maximum * previewnanoresolution)
        sendloadsample(previewservercontext, previewdeviceid, timestamp, mediapreviewconnectionid, 1)
    End Sub

    Private Sub deletebookmarkbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles deletebookmarkbutton.Click
        ' Exactly one selected bookmark is needed. Without one nothing is sent.
        Dim bookmark As GridData.BOOKMARKRow = bookmarkgridhelper.GetSingleSelectedRow
        If bookmark Is Nothing Then Exit Sub
        ' The removal goes to the preview server for the preview device. The list is then reloaded
        ' rather than edited locally.
        If Not galvefen.maincontext.servercommanders(previewservercontext).SendCommand({"media", "removebookmark", Converter.ToString(previewdeviceid), Converter.ToString(bookmark.bookmarkid)}) Then
            galvefen.MessageBox(Me, galvefen.GetText("common", 2), MsgBoxStyle.Critical, galvefen.msgboxtitle)
            Exit Sub
        End If
        bookmarktextbox.Text = ""
        loadbookmarks()
    End Sub

    ''' <summary>
    ''' Searches the metadata of a server's devices, of the chosen servers (centralized) or of the
    ''' objects' elements.
    ''' </summary>
    Private Sub metasearchcombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles metasearchcombo.SelectedIndexChanged
        Dim index As Integer = metasearchcombo.SelectedIndex
        If index = -1 Then Exit Sub
        ' The object and centralized entries are checked before the server entries.
        ' metasearchcontext is 2 for objects, 1 for centralized and 0 for one server.
        ' metaservercontext -1 matches the -1 the search callbacks treat as no single server.
        If index = metaadminobjectindex Then
            metasearchcontext = 2
            metaservercontext = -1
            loadmetaobjects()
        ElseIf index = metaadmincentralizeindex Then
            metasearchcontext = 1
            metaservercontext = -1
            loadmetaservers()
        Else
            metasearchcontext = 0
            metaservercontext = CShort(galvefen.ParseIDI(CStr(metasearchcombo.SelectedItem)) - 1)
            loadmetadevices(metaservercontext)
        End If
        ' Objects are searched by element list, so the search control serves only contexts 0 and
        ' 1.
        searchcontrol.Visible = (metasearchcontext < 2)
        searchcontrol.Enabled = (metasearchcontext < 2)
        metaelementlistbox.Visible = (metasearchcontext = 2)
        ' A new search target discards the earlier selection, viewers, rows and stored results.
        searchcontrol.Reset()
        resetselection()
        hidevideopositions()
        metalisttable.Clear()
        searchtotallist.Clear()
        noresultlabel.Visible = False
    End Sub

    ''' <summary>
    ''' The devices whose sources the search control lists: the chosen devices, or all devices of
    ''' the chosen servers; none chosen lists the sources of every device.
    ''' </summary>
    Private Sub searchcontrol_MetaContext(ByRef useserver As Boolean, ByVal contextlist As List(Of Short), ByVal devicelist As List(Of Short)) Handles searchcontrol.MetaContext
        ' In context 0 each selected row is a device of metaservercontext. In context 1 each row
        ' is a 1-based server id, and all its devices are added with context id - 1. The two lists
        ' therefore stay paired index by index. Context 2 adds nothing.
        For Each row As GridData.METADEVICERow In metadevicegridhelper.GetAllSelectedRows()
            If metasearchcontext = 0 Then
                contextlist.Add(metaservercontext)
                devicelist.Add(CShort(row.id))
            ElseIf metasearchcontext = 1 Then
                For Each device As MainServerDataSet.DEVICESRow In galvefen.maincontext.servers(row.id - 1).serverdataset.DEVICES.Select()
                    contextlist.Add(CShort(row.id - 1))
                    devicelist.Add(device.id)
                Next
            End If
        Next
        ' With nothing selected, useserver is False.
        useserver = (contextlist.Count > 0)
    End Sub

    Private Sub listsearchbutton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles listsearchbutton.Click
        If metagrid.IsFindPanelVisible Then metagrid.HideFindPanel() Else metagrid.ShowFindPanel()
    End Sub

    ''' <summary>
    ''' Asks the administrator server for one page of the alarms of the day range that pass the
    ''' filter boxes.
    ''' </summary>
    Private Sub loadalarms(ByVal page As Integer)
        resetalarms()
        datelabel.Text = Format(alarmfirstday, "d.M.yyyy") & If(alarmdaycount > 1, " - " & Format(alarmlastday, "d.M.yyyy"), "")
        ' Bumping the session makes AlarmLoadCallback drop replies to earlier requests.
        galvefen.sessionid7 += 1L
        ' The range runs from local midnight of the first day to local midnight after the last
        ' day, sent as UTC file time, so a one-day range covers 24 hours. The filter texts are
        ' trimmed.
        If Not galvefen.maincontext.admincommander.SendCommand({"eventex", "load", Converter.ToString(galvefen.sessionid7), Converter.ToString(alarmfirstday.ToUniversalTime.ToFileTimeUtc), Converter.ToString(alarmlastday.AddDays(1).ToUniversalTime.ToFileTimeUtc), devicetextbox.Text.Trim, sourcetextbox.Text.Trim, datatextbox.Text.Trim, commenttextbox.Text.Trim, Converter.ToString(page)}) Then
            galvefen.MessageBox(Me, galvefen.GetText("common", 1), MsgBoxStyle.Critical, galvefen.msgboxtitle)
            Exit Sub
        End If
        ' The page, the lock and the flag are set only after a successful send, so a failure
        ' leaves the previous state.
        pageindex = page
        galvefen.LockControls(True, alarmlockcontrols)
        alarmloadingimage.Visible = True
        alarmsflag = True
    End Sub

    ''' <summary>
    ''' rowday holds the year in the high 16 bits, the month in bits 8 to 15 and the day in bits 0
    ''' to 7.
    ''' </summary>
    Private Function getdaydate(ByVal dayindex As Integer) As Date
        ' Example: year Y, month 3, day 7 is Y * 65536 + 3 * 256 + 7, and the shifts and masks
        ' recover each part.
        Return New Date(dayindex >> 16, (dayindex >> 8) And &HFF, dayindex And &HFF)
    End Function

    ''' <summary>
    ''' Recorded minutes of one hour of a row: 30 two-minute flags, or in extended rows 120
    ''' half-minute slots of two bits each (two slots per hex digit).
    ''' </summary>
    Private Function getrecordminutes(ByVal row As galvefen.RecordRow, ByVal hour As Integer) As Integer
        Dim count As Integer
        If row.rowextended Then
            ' The low two bits of a digit are one slot and the high two another. A slot counts
            ' when either of its bits is set, so digit 9 counts two slots and digit 4 one.
            For Each digit As Char In row.hoursex(hour)
                Dim value As Integer = Convert.ToInt32(digit.ToString, 16)
                If (value And 3) > 0 Then count += 1
                If (value >> 2) > 0 Then count += 1
            Next
            ' Slots are half minutes, and integer division rounds down: all 120 slots give 60
            ' minutes, and 3 slots give 1.
            Return count \ 2
        End If
        ' Each of the 30 low bits stands for two minutes, so all set gives 60. Bits 30 and 31 are
        ' not read.
        For bit As Integer = 0 To 29
            If (row.hours(hour) And CUInt(1 << bit)) > 0 Then count += 2
        Next
        Return count
    End Function

    ''' <summary>
    ''' Columns id and device, then one per given day (field "d" + day).
    ''' </summary>
    Private Function createmediatable(ByVal grid As telmevia.SkinGridView, ByVal captions As List(Of String)) As DataTable
        Dim table As New DataTable
        table.Columns.Add("id", GetType(Short))
        table.Columns.Add("device", GetType(String))
        For n As Integer = 0 To captions.Count - 1
            ' Day columns are named d0, d1, … by position, not by day value. The caption carries
            ' the label.
            table.Columns.Add("d" & Converter.ToString(n), GetType(Integer))
        Next
        grid.Columns.Clear()
        For n As Integer = 0 To table.Columns.Count - 1
            ' The grid's columns are rebuilt to match the new table. The id and device columns get
            ' empty captions.
            grid.Columns.Add(New GridColumn With {.FieldName = table.Columns(n).ColumnName, .Caption = If(n < 2, "", captions(n - 2)), .VisibleIndex = n})
        Next
        Return table
    End Function

    ''' <summary>
    ''' One row per device, one column per recorded day, the recorded minutes in each cell.
    ''' </summary>
    Private Sub createdayview()
        ' Days are distinct and ascending. dayselected is kept if still present, otherwise it
        ' becomes the newest day. This needs at least one row, which both callers ensure.
        daycolumns = savedrecordrows.Select(Function(r) r.rowday).Distinct().OrderBy(Function(d) d).ToArray()
        If Array.IndexOf(daycolumns, dayselected) = -1 Then dayselected = daycolumns(UBound(daycolumns))
        daytable = createmediatable(mediagrid1, daycolumns.Select(Function(d) Format(getdaydate(d), "d.M")).ToList())
        ' Rows are grouped by device, so several records of one device on one day add into the
        ' same cell.
        For Each device In savedrecordrows.GroupBy(Function(r) r.rowdeviceid).OrderBy(Function(g) g.Key)
            Dim row As DataRow = daytable.NewRow
            row(0) = device.Key
            row(1) = galvefen.GetDeviceTextSimple(galvefen.maincontext, previewservercontext, device.Key)
            For n As Integer = 0 To daycolumns.Length - 1
                ' Cells start at 0 so the += below adds to a number instead of an unset value.
                row(n + 2) = 0
            Next
            For Each record As galvefen.RecordRow In device
                For hour As Integer = 0 To 23
                    ' The column is found by the record's day, offset by 2 for id and device. A
                    ' full day sums to at most 24 * 60 = 1440.
                    row(Array.IndexOf(daycolumns, record.rowday) + 2) += getrecordminutes(record, hour)
                Next
            Next
            daytable.Rows.Add(row)
        Next
        mediagridcontrol1.DataSource = daytable
        mediagridcontrol2.Visible = False
    End Sub

    ''' <summary>
    ''' One row per device recorded on the day, one column per hour, the recorded minutes in each
    ''' cell.
    ''' </summary>
    Private Sub createhourview(ByVal day As Integer)
        hourtable = createmediatable(mediagrid2, Enumerable.Range(0, 24).Select(Function(h) Converter.ToString(h)).ToList())
        ' Unlike the day view, rows are not grouped: a device with two records on the day gets two
        ' rows.
        For Each record As galvefen.RecordRow In savedrecordrows.Where(Function(r) r.rowday = day).OrderBy(Function(r) r.rowdeviceid)
            Dim row As DataRow = hourtable.NewRow
            row(0) = record.rowdeviceid
            row(1) = galvefen.GetDeviceTextSimple(galvefen.maincontext, previewservercontext, record.rowdeviceid)
            For hour As Integer = 0 To 23
                row(hour + 2) = getrecordminutes(record, hour)
            Next
            hourtable.Rows.Add(row)
        Next
        mediagridcontrol2.DataSource = hourtable
        mediagridcontrol1.Visible = False
    End Sub

    ''' <summary>
    ''' The end of the preview download: the receiver is closed and the record viewers may be
    ''' used.
    ''' </summary>
    Private Sub completepreviewdownload()
        closesearchreceiver()
        loadingimage.Visible = False
    End Sub

    ''' <summary>
    ''' The events of the previewed range; the reply comes to MediaLoadEventsCallback.
    ''' </summary>
    Private Sub loadevents()
        ' The table is cleared before the request so the callback appends to an empty list.
        ' eventsflag keeps whether the send succeeded, and MediaLoadEventsCallback ignores replies
        ' when it is False.
        eventlisttable.Clear()
        eventsflag = galvefen.maincontext.servercommanders(previewservercontext).SendCommand({"media", "loadevents", Converter.ToString(previewdeviceid), Converter.ToString(previewfirststamp), Converter.ToString(previewlaststamp)})
    End Sub

    ''' <summary>
    ''' The bookmarks of the previewed range; the reply comes to MediaLoadBookmarksCallback.
    ''' </summary>
    Private Sub loadbookmarks()
        bookmarktable.Clear()
        ' Same pattern as loadevents, gated by bookmarksflag for MediaLoadBookmarksCallback.
        bookmarksflag = galvefen.maincontext.servercommanders(previewservercontext).SendCommand({"media", "loadbookmarks", Converter.ToString(previewdeviceid), Converter.ToString(previewfirststamp), Converter.ToString(previewlaststamp)})
    End Sub

    ''' <summary>
    ''' Selects the record viewer whose slot holds the timestamp.
    ''' </summary>
    Private Sub synchronizepreview(ByVal timestamp As Long)
        For i As Integer = 0 To previewcounter - 1
            ' Slots are half-open: with start S and 300-second slots, S + 299 seconds selects this
            ' viewer and S + 300 seconds the next. The first match wins, and no match leaves the
            ' selection as it was.
            If timestamp >= recordviewers(i).userlong1 AndAlso timestamp < recordviewers(i).userlong1 + previewnanoresolution Then
                selectrecordviewer(i, False)
                Exit For
            End If
        Next
    End Sub

End Class
