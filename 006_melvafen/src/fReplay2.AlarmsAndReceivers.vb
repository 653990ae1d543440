' Drives the replay form's alarm list, the two media download connections and the grid click
' handlers. The alarm handlers act on the single row from alarmexgridhelper. Print and export
' first copy the grid's current non-group rows into a new table. The search and preview receivers
' pick their address in the same way from the preview server's profile. The search receiver asks
' for the preview once it connects and fills recordviewers in order until a special control sample
' ends the load. The preview receiver renders only into the selected viewer, and only inside that
' viewer's time slot. Receiver callbacks move UI work onto the form thread with BeginInvoke and do
' nothing once formclosingstatus is 1.
Imports atsobservercommon
Imports atscommon
Imports atscomm
Imports telmevia
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports System.IO
Imports System.Net

Partial Public Class fReplay2
    Inherits telmevia.fSkin

#Region "Alarmlist"


    ''' <summary>
    ''' Adds a comment to the single selected alarm; with no selected row the handler ends silently.
    ''' </summary>
    Private Sub addcommentbutton_Click(sender As Object, e As EventArgs) Handles addcommentbutton.Click
        Dim selectedalarm As GridData.ALARMEXRow = alarmexgridhelper.GetSingleSelectedRow
        If selectedalarm Is Nothing Then Exit Sub
        Dim alarmid As String = selectedalarm.alarmid
        'checks
        If selectedalarm.status = 0 Then
            ' Status 0 is the state that CustomDrawCell paints orange-red; comments are refused
            ' until the alarm leaves it.
            galvefen.MessageBox(Me, galvefen.GetText(Name, 88), MsgBoxStyle.Critical, galvefen.msgboxtitle)
            Exit Sub
        End If
        ' Only the length of the stored comment history is compared here; the new text is not
        ' counted in this check.
        If selectedalarm.solutionlong.Length > MAXTOTALCOMMENTLENGTH Then
            galvefen.MessageBox(Me, galvefen.GetText(Name, 89), MsgBoxStyle.Critical, galvefen.msgboxtitle)
            Exit Sub
        End If
        'get comment text
        Dim closeform As New atsobservercommon.fCloseAlarm
        closeform.Setup(False, False)
        Dim comment As String = ""
        If closeform.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The marker is removed from the user's text because solutionlong uses it to separate
            ' comment entries (see the Split in exportbutton_Click). A cancelled dialog leaves
            ' comment empty, so nothing is sent.
            comment = StringHelper.SafeReplace(closeform.closedescription, "<ateascomment>", "")
        End If
        ' The dialog is disposed only after closedescription has been read.
        closeform.Dispose()
        'send command
        If comment <> "" Then
            ' The session counter is incremented before each command, so every request carries a
            ' new value.
            galvefen.sessionid7 += 1L
            ' The argument order is: group, action, session id, alarm id, user id, internal user
            ' id, text. If the send fails, a common error is shown and no controls are locked.
            If galvefen.maincontext.admincommander.SendCommand({"eventex", "addcomment", Converter.ToString(galvefen.sessionid7), alarmid, Converter.ToString(galvefen.maincontext.userid), Converter.ToString(galvefen.maincontext.userinternalid2), comment}) = False Then
                galvefen.MessageBox(Me, galvefen.GetText("common", 1), MsgBoxStyle.Critical, galvefen.msgboxtitle)
                Exit Sub
            End If
            ' The alarm controls are locked and the loading image shown only after a successful
            ' send.
            galvefen.LockControls(True, alarmlockcontrols)
            alarmgridcontrol.Focus()
            commentloadingimage.Visible = True
            alarmsflag = True
        End If
    End Sub

    ''' <summary>
    ''' InvalidRowHandle removes row focus, so no alarm looks selected. The comment button stays
    ''' disabled until SelectionChanged finds a selected row.
    ''' </summary>
    Private Sub resetalarms()
        alarmexgridtable.Clear()
        alarmgrid.FocusedRowHandle = GridControl.InvalidRowHandle
        commentmemobox.Text = ""
        addcommentbutton.Enabled = False
    End Sub

    Private Sub playbutton_Click(sender As Object, e As EventArgs) Handles playbutton.Click
        playalarm()
    End Sub
    ''' <summary>
    ''' Shared by the play button and a double-click on the alarm grid. If no admin context exists
    ''' for the alarm's systemid, nothing is raised.
    ''' </summary>
    Private Sub playalarm()
        Dim selectedalarm As GridData.ALARMEXRow = alarmexgridhelper.GetSingleSelectedRow
        If selectedalarm Is Nothing = False Then
            Dim context As MasterAdminContext = galvefen.GetAdminContext(selectedalarm.systemid)
            If context Is Nothing = False Then
                RaiseEvent ReplayEvent(context, selectedalarm.eventsourceid, selectedalarm.timestamp, selectedalarm.streamid)
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty datelabel ends this handler, as it does in export and mark.
    ''' </summary>
    Private Sub printbutton_Click(sender As Object, e As EventArgs) Handles printbutton.Click
        'first checks
        If datelabel.Text = "" Then Exit Sub
        If Printing.PrinterSettings.InstalledPrinters.Count = 0 Then
            galvefen.MessageBox(Me, galvefen.GetText("fSnapshot", 27), MsgBoxStyle.Critical, galvefen.msgboxtitle)
            Exit Sub
        End If

        'get all alarm rows from view
        Dim exportalarmtable As GridData.ALARMEXDataTable = CType(alarmexgridtable.Clone, GridData.ALARMEXDataTable)
        ' Walks the view's row handles from 0 to RowCount - 1, so the current filter, sort and
        ' grouping decide which rows are used. Group rows carry no data row and are skipped. Rows
        ' are copied by ItemArray into a Clone of the table, which has the schema but no rows,
        ' because a DataRow cannot belong to two tables.
        For count As Integer = 0 To alarmgrid.RowCount - 1
            If alarmgrid.IsGroupRow(count) = False Then
                Dim exportalarmrow As GridData.ALARMEXRow = alarmgrid.GetDataRow(count)
                If exportalarmrow Is Nothing = False Then exportalarmtable.Rows.Add(exportalarmrow.ItemArray)
            End If
        Next
        Dim exportalarms() As GridData.ALARMEXRow = exportalarmtable.Select
        Dim printform As New evtenia.fPrint
        printform.UpdateWindow(True, Location, Size)
        Dim printrecords As New List(Of evtenia.fPrint.PrintAlarmRecord)
        For count As Integer = 0 To exportalarms.Length - 1
            Dim printrecord As New evtenia.fPrint.PrintAlarmRecord
            With exportalarms(count)
                ' Day and month have no leading zeros, and the hour uses the 24-hour clock.
                printrecord.alarmtime = Format(.timevalue, "d.M.yyyy HH:mm:ss")
                printrecord.alarmdevice = .deviceprint
                printrecord.alarmsource = .source
                printrecord.alarmdata = .data
                ' The raw solutionlong, including its markers and separators, is printed; export
                ' parses it instead.
                printrecord.alarmcomment = .solutionlong
            End With
            printrecords.Add(printrecord)
        Next
        ' alarmfirstday and alarmlastday give the report its range.
        printform.PrepareAlarmReport(galvefen.maincontext.username, alarmfirstday, alarmlastday, printrecords)
        printform.ShowDialog(Me)
        printform.Dispose()
    End Sub

    Private Sub exportbutton_Click(sender As Object, e As EventArgs) Handles exportbutton.Click
        Dim errorflag As Boolean
        'first checks
        If datelabel.Text = "" Then Exit Sub
        ' Export is skipped while Skin.mastercloseflag is set.
        If Skin.mastercloseflag Then Exit Sub

        'choose save file
        Dim savefilename As String = ""
        If alarmsavedialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            savefilename = alarmsavedialog.FileName
        End If
        ' A cancelled dialog leaves the name empty, and no file is written.
        If savefilename = "" Then Exit Sub

        'get all alarm rows from view
        Dim exportalarmtable As GridData.ALARMEXDataTable = CType(alarmexgridtable.Clone, GridData.ALARMEXDataTable)
        For count As Integer = 0 To alarmgrid.RowCount - 1
            If alarmgrid.IsGroupRow(count) = False Then
                Dim exportalarmrow As GridData.ALARMEXRow = alarmgrid.GetDataRow(count)
                If exportalarmrow Is Nothing = False Then exportalarmtable.Rows.Add(exportalarmrow.ItemArray)
            End If
        Next
        Dim exportalarms() As GridData.ALARMEXRow = exportalarmtable.Select
        Dim exportrecords As New List(Of cAlarmLogCAlarm)
        For count As Integer = 0 To UBound(exportalarms)
            Dim exportalarm As New cAlarmLogCAlarm
            exportalarm.time = exportalarms(count).timevalue
            exportalarm.device = exportalarms(count).device
            exportalarm.source = exportalarms(count).source
            exportalarm.data = exportalarms(count).data
            If exportalarms(count).solutionlong <> "" Then
                Dim alarmcomment As New List(Of cAlarmLogCAlarmCComment)
                ' solutionlong holds entries separated by "<ateascomment>", with empty entries
                ' dropped. Each entry is split on "|" into at most four parts: a UTC file time, a
                ' user id, an id used for the name lookup, and text. The limit keeps pipes inside
                ' the text. For example, "0|5|12|a|b" gives time 0, userid 5, name for 12, and
                ' text "a|b".
                Dim commentsequences() As String = exportalarms(count).solutionlong.Split(New String() {"<ateascomment>"}, StringSplitOptions.RemoveEmptyEntries)
                For comments As Integer = 0 To commentsequences.Length - 1
                    Dim exportcomment As New cAlarmLogCAlarmCComment
                    Dim commentparts() As String = commentsequences(comments).Split(New Char() {"|"c}, 4)
                    ' Parts 0 to 2 are read without a length check; only the text part is
                    ' optional.
                    exportcomment.time = DateTime.FromFileTimeUtc(Converter.ToLong(commentparts(0))).ToLocalTime
                    exportcomment.userid = Converter.ToInteger(commentparts(1))
                    exportcomment.username = galvefen.GetUserName(galvefen.maincontext, Converter.ToInteger(commentparts(2)))
                    Dim commenttext As String = ""
                    If UBound(commentparts) >= 3 Then commenttext = commentparts(3)
                    ' A first entry with no text is shown with accepttext.
                    If comments = 0 AndAlso commenttext = "" Then commenttext = accepttext
                    exportcomment.text = commenttext
                    alarmcomment.Add(exportcomment)
                Next
                ' Alarms without comments leave cComment unset.
                exportalarm.cComment = alarmcomment.ToArray
            End If
            exportrecords.Add(exportalarm)
        Next
        Dim exportempty As New cAlarmLog
        exportempty.cAlarm = exportrecords.ToArray

        'serialize
        Dim filewriter As StreamWriter
        ' If the file cannot be opened, errorflag is set and serialization is skipped.
        Try
            filewriter = New StreamWriter(savefilename)
        Catch ex As Exception
            filewriter = Nothing
            errorflag = True
        End Try
        Dim serializer As New Xml.Serialization.XmlSerializer(GetType(cAlarmLog))
        If errorflag = False Then
            Try
                serializer.Serialize(filewriter, exportempty)
            Catch ex As Exception
                errorflag = True
            End Try
            ' Close is attempted even when Serialize fails, so the writer is released; errors from
            ' Close are ignored.
            Try
                filewriter.Close()
            Catch ex As Exception
            End Try
        End If

        'result message
        If errorflag Then
            ' Any open or serialize failure shows the common error; otherwise the form's own
            ' success text is shown.
            galvefen.MessageBox(Me, galvefen.GetText("common", 36), MsgBoxStyle.Critical, galvefen.msgboxtitle)
            Exit Sub
        End If
        galvefen.MessageBox(Me, galvefen.GetText(Name, 93), MsgBoxStyle.Information, galvefen.msgboxtitle)
    End Sub

    Private Sub markbutton_Click(sender As Object, e As EventArgs) Handles markbutton.Click
        Dim repaintflag As Boolean
        If datelabel.Text = "" Then Exit Sub
        Dim markform As New fMark
        ' The dialog starts from the current global mark interval.
        markform.Setup(galvefen.recordingalarmmarkinterval)
        If markform.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            galvefen.recordingalarmmarkinterval = markform.timeinterval
            repaintflag = True
        End If
        markform.Dispose()
        ' The grid is repainted only on OK, so CustomDrawCell applies the new threshold.
        If repaintflag Then alarmexgridhelper.Repaint()
    End Sub

#End Region

#Region "Search Media Loading"

    ''' <summary>
    ''' Returns True as soon as any server id of the main context has a SERVERS row with
    ''' centralizedata = 1. Ids with no row are ignored.
    ''' </summary>
    Private Function ismetadatacentralized() As Boolean
        For serverindex As Integer = 0 To galvefen.maincontext.serverids.Length - 1
            Dim serversrows() As atscommon.MainAdministratorDataSet.SERVERSRow = galvefen.maincontext.admindataset.SERVERS.Select("id=" & Converter.ToString(galvefen.maincontext.serverids(serverindex)))
            If serversrows.Length > 0 AndAlso serversrows(0).centralizedata = 1 Then Return True
        Next
        Return False
    End Function
    ''' <summary>
    ''' Cloud access forces the REMOTE profile. LOCAL and DEFAULT use the LAN address with the
    ''' global server port; REMOTE uses the WAN address and port. nat is previewservercontext + 1
    ''' only under cloud access (context 0 gives 1) and stays 0 otherwise. Any other profile leaves
    ''' the address empty, which IPAddress.Parse rejects with an exception.
    ''' </summary>
    Private Sub connectmediasearchreceiver()
        Dim profile As String = galvefen.maincontext.servers(previewservercontext).profile
        Dim cloudaccess As Boolean = galvefen.maincontext.servers(previewservercontext).cloudaccess
        If cloudaccess Then profile = "REMOTE"
        Dim serveraddress As String = ""
        Dim port As Integer
        Dim nat As Short
        Select Case profile
            Case "LOCAL", "DEFAULT"
                serveraddress = galvefen.maincontext.servers(previewservercontext).lanaddress
                port = galvefen.atssystem.serverport
            Case "REMOTE"
                serveraddress = galvefen.maincontext.servers(previewservercontext).wanaddress2
                port = galvefen.maincontext.servers(previewservercontext).wanport
                If cloudaccess Then nat = CShort(previewservercontext + 1)
        End Select
        mediasearchreceiver = galvefen.netmanager.CreateTCPReceiver(IPAddress.Parse(serveraddress), port, nat)
        ' Once connected, searchconnectionhandler sends the loadpreview request, so the preview
        ' fields must already be set.
        mediasearchreceiver.RegisterEventHandlers(AddressOf searchconnectionhandler, AddressOf searchsamplehandler, Nothing, Nothing)
        mediasearchreceiver.Connect(5)
        ' previewmediaflag is True while this receiver is open; closesearchreceiver clears it.
        previewmediaflag = True
    End Sub
    Private Sub closesearchreceiver()
        If mediasearchreceiver Is Nothing = False Then
            ' The same delegates that were registered are passed to detach the handlers before
            ' Close.
            mediasearchreceiver.UnregisterEventHandlers(AddressOf searchconnectionhandler, AddressOf searchsamplehandler, Nothing)
            mediasearchreceiver.Close()
            previewmediaflag = False
        End If
    End Sub
    Private Sub searchconnectionhandler(connectionid As Long, userdata As Object)
        ' Asks the preview server for media of previewdeviceid between the first and last stamps.
        ' It passes the resolution, the connection id just received and the camera's record limit.
        galvefen.maincontext.servercommanders(previewservercontext).SendCommand({"media", "loadpreview", Converter.ToString(galvefen.maincontext.userid), Converter.ToString(galvefen.maincontext.userinternalid2), Converter.ToString(previewdeviceid), Converter.ToString(previewfirststamp), Converter.ToString(previewlaststamp), Converter.ToString(previewresolution), Converter.ToString(connectionid), Converter.ToString(previewrecordlimit)})
    End Sub
    Private Sub searchsamplehandler(sample As MediaSample, userdata As Object)
        ' Runs on the receiver's thread; the UI work is queued to the form thread.
        BeginInvoke(Sub() searchsamplehandlersynced(sample))
    End Sub
    Private Sub searchsamplehandlersynced(sample As MediaSample)
        'ignore during close
        If formclosingstatus = 1 Then Exit Sub

        'refresh load activity
        loadingimage.Refresh()

        'check control sequence
        If sample.specialcontrol Then
            ' The control sample marks the end of the download and is not rendered.
            completepreviewdownload()
            loadevents()
            Exit Sub
        End If

        'add to preview
        If previewcounter = RECORDVIEWERCOUNT Then Exit Sub
        ' Samples beyond RECORDVIEWERCOUNT viewers are dropped.
        Dim timestamp As Long = sample.absolutetimestamp
        ' previewresolution is scaled by 10,000,000 into timestamp units. A resolution of 60 gives
        ' 600,000,000.
        Dim timeinterval As Long = previewresolution * 10000000L
        ' Permission bit 1, set in mediagrid2_DoubleClick from camera permission 18, marks the
        ' sample with actionignore.
        If (previewpermissionset And 1) = 1 Then sample.actionignore = True
        ' The slot start is the timestamp rounded down to the interval. With an interval of
        ' 600,000,000, the timestamp 1,234,567,890,000 gives 1,234,200,000,000.
        ' mediapreviewsamplehandler later checks incoming samples against this value.
        recordviewers(previewcounter).userlong1 = (timestamp \ timeinterval) * timeinterval
        recordviewers(previewcounter).RenderSample(sample)
        recordviewers(previewcounter).ResetDigitalZoom()
        recordviewers(previewcounter).Visible = True
        recordviewers(previewcounter).DisplayTime(False, StringAlignment.Center, 0L)
        previewcounter += 1
    End Sub

#End Region

#Region "Preview Media Loading"

    ''' <summary>
    ''' Address and nat are chosen as in connectmediasearchreceiver. This receiver only records its
    ''' connection id and sends no request on connect.
    ''' </summary>
    Private Sub connectmediapreviewreceiver()
        Dim profile As String = galvefen.maincontext.servers(previewservercontext).profile
        Dim cloudaccess As Boolean = galvefen.maincontext.servers(previewservercontext).cloudaccess
        If cloudaccess Then profile = "REMOTE"
        Dim serveraddress As String = ""
        Dim port As Integer
        Dim nat As Short
        Select Case profile
            Case "LOCAL", "DEFAULT"
                serveraddress = galvefen.maincontext.servers(previewservercontext).lanaddress
                port = galvefen.atssystem.serverport
            Case "REMOTE"
                serveraddress = galvefen.maincontext.servers(previewservercontext).wanaddress2
                port = galvefen.maincontext.servers(previewservercontext).wanport
                If cloudaccess Then nat = CShort(previewservercontext + 1)
        End Select
        mediapreviewreceiver = galvefen.netmanager.CreateTCPReceiver(IPAddress.Parse(serveraddress), port, nat)
        mediapreviewreceiver.RegisterEventHandlers(AddressOf mediapreviewconnectionhandler, AddressOf mediapreviewsamplehandler, Nothing, Nothing)
        mediapreviewreceiver.Connect(6)
    End Sub
    Private Sub closemediapreviewreceiver()
        If mediapreviewreceiver Is Nothing = False Then
            mediapreviewreceiver.UnregisterEventHandlers(AddressOf mediapreviewconnectionhandler, AddressOf mediapreviewsamplehandler, Nothing)
            mediapreviewreceiver.Close()
            ' Zero in mediapreviewconnectionid means no preview connection is open.
            mediapreviewconnectionid = 0L
        End If
    End Sub
    Private Sub mediapreviewconnectionhandler(connectionid As Long, userdata As Object)
        mediapreviewconnectionid = connectionid
    End Sub
    ''' <summary>
    ''' Runs on the receiver's thread. recordselectedindex is read once, so the later UI callback
    ''' uses the same viewer. A sample is accepted only if userlong1 &lt;= timestamp &lt; userlong1
    ''' + previewnanoresolution; with userlong1 1000 and a resolution of 600, that means 1000 to
    ''' 1599.
    ''' </summary>
    Private Sub mediapreviewsamplehandler(sample As MediaSample, userdata As Object)
        Dim index As Integer = recordselectedindex
        If index = -1 Then Exit Sub
        If previewpanelactive = False Then Exit Sub
        Dim timestamp As Long = sample.absolutetimestamp
        If timestamp < recordviewers(index).userlong1 OrElse timestamp >= recordviewers(index).userlong1 + previewnanoresolution Then Exit Sub
        If (previewpermissionset And 1) = 1 Then sample.actionignore = True
        recordviewers(index).RenderSample(sample)
        BeginInvoke(Sub() mediapreviewsamplehandlersynced(sample, index))
    End Sub
    ''' <summary>
    ''' The checks are repeated because the panel or the selection may change between BeginInvoke
    ''' and this call.
    ''' </summary>
    Private Sub mediapreviewsamplehandlersynced(sample As MediaSample, index As Integer)
        If formclosingstatus = 1 Then Exit Sub
        If previewpanelactive = False Then Exit Sub
        If index <> recordselectedindex Then Exit Sub
        recordviewers(index).DisplayTime(False, StringAlignment.Center, 0L)
    End Sub

#End Region

#Region "Gridview handlers"

    ''' <summary>
    ''' An empty selection leaves the memo text and button state unchanged.
    ''' </summary>
    Private Sub alarmexgridhelper_SelectionChanged() Handles alarmexgridhelper.SelectionChanged
        Dim selectedalarm As GridData.ALARMEXRow = alarmexgridhelper.GetSingleSelectedRow
        If selectedalarm Is Nothing = False Then
            commentmemobox.Text = getalarmcommentlong(selectedalarm.solutionlong)
            addcommentbutton.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Column 0 replaces its text with a status dot. Column 5 adds a grey dot for closed alarms
    ''' that lasted longer than the mark interval.
    ''' </summary>
    Private Sub alarmgrid_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles alarmgrid.CustomDrawCell
        If e.Column.AbsoluteIndex = 0 Then
            Dim alarm As GridData.ALARMEXRow = alarmgrid.GetDataRow(e.RowHandle)
            If alarm Is Nothing = False Then
                ' The text is cleared before DefaultDraw, so only the background is drawn beneath
                ' the dot. Any status other than 0 or 1 leaves datacolor at its default value.
                e.DisplayText = ""
                e.DefaultDraw()
                e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                Dim datacolor As Color
                Select Case alarm.status
                    Case 0                 'mode = acknowledge
                        datacolor = Color.OrangeRed
                    Case 1                 'mode = close
                        datacolor = Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN
                End Select
                Dim databrush As New SolidBrush(datacolor)
                Dim datarect As Rectangle
                datarect.Width = CInt(8.0F * Skin.monitordpixfactor)
                datarect.Height = CInt(8.0F * Skin.monitordpiyfactor)
                ' The 8-pixel dot is scaled by the DPI factors and centred; a 40-pixel cell with
                ' an 8-pixel dot gives an X offset of 16.
                datarect.X = e.Bounds.X + (e.Bounds.Width - datarect.Width) \ 2
                datarect.Y = e.Bounds.Y + (e.Bounds.Height - datarect.Height) \ 2
                e.Graphics.FillEllipse(databrush, datarect)
                databrush.Dispose()
            End If
        ElseIf e.Column.AbsoluteIndex = 5 Then
            Dim alarm As GridData.ALARMEXRow = alarmgrid.GetDataRow(e.RowHandle)
            If alarm Is Nothing = False Then
                e.DefaultDraw()
                ' A close timestamp above zero means the alarm has been closed.
                Dim closetimestamp As Long = getalarmclosetimestamp(alarm.solutionlong)
                If closetimestamp > 0L Then
                    'not a ongoing alarm, check duration
                    If closetimestamp - alarm.timestamp > 10000000L * galvefen.recordingalarmmarkinterval Then
                        'long enough, paint transparent rect
                        Dim datarect As Rectangle
                        ' A strip three 6-pixel widths wide at the right edge is painted in the
                        ' row's back colour to cover the default drawing. The grey dot is then
                        ' placed two dot widths from the right. At a factor of 1 this is an
                        ' 18-pixel strip with the dot at Right - 16.
                        datarect.Width = 3 * CInt(6.0F * Skin.monitordpixfactor)
                        datarect.Height = e.Bounds.Height
                        datarect.X = e.Bounds.Right - datarect.Width
                        datarect.Y = e.Bounds.Top
                        Dim databrush As New SolidBrush(e.Appearance.BackColor)
                        e.Graphics.FillRectangle(databrush, datarect)
                        databrush.Dispose()
                        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                        datarect.Width = CInt(8.0F * Skin.monitordpixfactor)
                        datarect.Height = CInt(8.0F * Skin.monitordpiyfactor)
                        datarect.X = e.Bounds.Right - 2 * datarect.Width
                        datarect.Y = e.Bounds.Y + (e.Bounds.Height - datarect.Height) \ 2
                        e.Graphics.FillEllipse(Skin.skinmoderngreybrush, datarect)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub alarmgrid_DoubleClick(sender As Object, e As EventArgs) Handles alarmgrid.DoubleClick
        playalarm()
    End Sub
    Private Sub mediagrid1_DoubleClick(sender As Object, e As EventArgs) Handles mediagrid1.DoubleClick
        ' Double-click reuses the hour button's click handler.
        hourbutton.PerformClick()
    End Sub
    Private Sub mediagrid1_FocusedColumnChanged(sender As Object, e As FocusedColumnChangedEventArgs) Handles mediagrid1.FocusedColumnChanged
        If e.FocusedColumn Is Nothing Then Exit Sub
        If e.FocusedColumn.AbsoluteIndex < 2 Then Exit Sub
        ' The first two columns are not day columns, so column 2 maps to daycolumns(0).
        dayselected = daycolumns(e.FocusedColumn.AbsoluteIndex - 2)
    End Sub
    Private Sub mediagrid2_DoubleClick(sender As Object, e As EventArgs) Handles mediagrid2.DoubleClick
        Dim focusedrow As DataRow = mediagrid2.GetFocusedDataRow
        If focusedrow Is Nothing Then Exit Sub
        If mediagrid2.FocusedColumn Is Nothing Then Exit Sub
        Dim columnabsoluteindex As Integer = mediagrid2.FocusedColumn.AbsoluteIndex
        If columnabsoluteindex < 2 Then Exit Sub
        ' Column 0 holds the camera id. Cells with a zero count open no preview.
        Dim cameraid As Short = CShort(focusedrow(0))
        If CInt(focusedrow(columnabsoluteindex)) = 0 Then Exit Sub

        'prepare preview
        previewfirststamp = getdaydate(dayselected).AddHours(columnabsoluteindex - 2).ToUniversalTime.ToFileTimeUtc
        previewlaststamp = getdaydate(dayselected).AddHours(columnabsoluteindex - 1).ToUniversalTime.ToFileTimeUtc
        previewdeviceid = cameraid
        previewrecordlimit = galvefen.maincontext.security.GetCameraRecordLimit(previewservercontext, previewdeviceid)
        previewpermissionset = 0
        If galvefen.maincontext.security.GetCameraPermission(previewservercontext, previewdeviceid, 18) = True Then previewpermissionset = 1
        servermediapanel.Visible = False
        serverpreviewpanel.Visible = True
        previewpanelactive = True
        ' Setting -1 first makes the combo raise its change event even when the index is the same;
        ' an empty selection falls back to index 0.
        Dim resolutionindex As Integer = resolutioncombo.SelectedIndex
        If resolutionindex = -1 Then resolutionindex = 0
        resolutioncombo.SelectedIndex = -1
        resolutioncombo.SelectedIndex = resolutionindex
    End Sub

    Private Sub eventlistgridhelper_SelectionChanged() Handles eventlistgridhelper.SelectionChanged
        Dim selectedevent As GridData.EVENTLISTRow = eventlistgridhelper.GetSingleSelectedRow
        ' The preview is moved to the selected event's timestamp.
        If selectedevent Is Nothing = False Then synchronizepreview(selectedevent.timestamp)
    End Sub

    Private Sub eventgrid_DoubleClick(sender As Object, e As EventArgs) Handles eventgrid.DoubleClick
        ' A preview server and device are required, and replay is not offered for backup previews.
        If previewservercontext = -1 OrElse previewdeviceid = 0 OrElse previewisbackup Then Exit Sub
        Dim selectedevent As GridData.EVENTLISTRow = eventlistgridhelper.GetSingleSelectedRow
        If selectedevent Is Nothing Then Exit Sub
        RaiseEvent ReplayDevice(galvefen.maincontext, previewservercontext, previewdeviceid, selectedevent.timestamp, selectedevent.streamid)
    End Sub

#End Region

#Region "Bookmark List"

    Private Sub bookmarkgridhelper_SelectionChanged() Handles bookmarkgridhelper.SelectionChanged
        Dim selectedbookmark As GridData.BOOKMARKRow = bookmarkgridhelper.GetSingleSelectedRow
        If selectedbookmark Is Nothing = False Then
            bookmarktextbox.Text = selectedbookmark.description
            synchronizepreview(selectedbookmark.timestamp)
        End If
    End Sub
    Private Sub bookmarkgrid_DoubleClick(sender As Object, e As EventArgs) Handles bookmarkgrid.DoubleClick
        If previewservercontext = -1 OrElse previewdeviceid = 0 OrElse previewisbackup Then Exit Sub
        Dim selectedbookmark As GridData.BOOKMARKRow = bookmarkgridhelper.GetSingleSelectedRow
        If selectedbookmark Is Nothing Then Exit Sub
        ' Bookmarks carry no stream id, so 0 is passed.
        RaiseEvent ReplayDevice(galvefen.maincontext, previewservercontext, previewdeviceid, selectedbookmark.timestamp, 0)
    End Sub

#End Region

End Class
