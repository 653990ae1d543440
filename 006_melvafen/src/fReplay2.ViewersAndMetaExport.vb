' Drives the metadata search results page of the replay form. Paging copies entries from the full
' result list either into up to 16 viewers (arranged four by four) or into grid rows. Each viewer
' either reuses its existing server connection or opens a new one. The connected handler then
' requests the frame, and the seeked handler marks the result as shown, which the slider and the
' caption double-click both require. Double-clicks hand a device, an event or a preview clip to
' other screens through events. The metadata export sends an export command and opens a writer,
' and the export timer's tick closes it.
Imports System.IO
Imports atscommon
Imports atscommon.SearchCommon
Imports atscommon.GridData
Imports lanradex
Imports pritelio
Imports atscomm
Imports telnotro
Imports atstiming
Imports atsobservercommon
Imports evtenia
Imports DevExpress.Utils
Imports DevExpress.Charts
Imports DevExpress.XtraCharts
Imports DevExpress.XtraCharts.Native
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks

Partial Public Class fReplay2
	Inherits telmevia.fSkin

	''' <summary>
	''' Reuses the viewer's connection only when the previous result on this index has the same
	''' server context and device and still has a connection, and no reconnect was flagged.
	''' Otherwise it reopens the viewer and opens media with the new sync id;
	''' metaviewerconnectedhandler then sends the load request.
	''' </summary>
	Private Sub openvideoposition(index As Integer, result As SearchResult)
		Dim newoption = True

		Dim currentresult = searchvideopage(index)
		If currentresult IsNot Nothing AndAlso
			currentresult.servercontext = result.servercontext AndAlso
			currentresult.deviceorobjectid = result.deviceorobjectid AndAlso
			currentresult.connectionexists = 1 Then newoption = False

		' userlong1 is set to 1 by metaviewerreconnecthandler, so a viewer that reported a
		' reconnect always gets a fresh connection here.
		If metaviewers(index).userlong1 = 1 Then
			metaviewers(index).userlong1 = 0       'reset reconnect flag
			newoption = True
		End If

		searchvideopage(index) = result
		' Stays 0 until metaviewerseekedhandler runs, and the slider and caption double-click
		' ignore the result until then.
		result.shown = 0
		metaviewers(index).DisplayTime(True, StringAlignment.Far, -1)
		Dim syncid = metaviewers(index).StartSync()     'next in sync chain
		If newoption Then
			If searchvideopage(index) IsNot Nothing Then metaviewers(index).Close()
			metaviewers(index).Show()
			metaviewers(index).SetVideoOption(BaseViewer.VIDEOOPTIONS.VIDEOASPECTRATIO, galvefen.atslocal.aspectratio = 1)
			metaviewers(index).SetVideoOption(BaseViewer.VIDEOOPTIONS.VIDEOUPSAMPLE, galvefen.atslocal.upsampling > 0)
			metaviewers(index).SetVideoOption(BaseViewer.VIDEOOPTIONS.NONATIVERES, True)
			' A negative server context opens no media; the viewer only displays the result's
			' timestamp.
			If result.servercontext > -1 Then
				metaviewers(index).Open(galvefen.maincontext, 0, 0, LiveViewer.CONNECTFLAGS.LOCAL)
				metaviewers(index).OpenMedia(result.servercontext, CShort(result.deviceorobjectid), -1, BaseViewer.MEDIACONTENT.VIDEOANDAUDIO, syncid, 0, -1, False)
			Else
				metaviewers(index).DisplayTime(True, StringAlignment.Far, result.timestamp)
			End If
		Else
			' If server same as previously known connect to live viewer, else request new connection id
			result.connectionexists = 1
			' Copied from the previous result so that later slider requests on this index use the
			' live connection id.
			result.connectionid = currentresult.connectionid
			metaviewers(index).Show()
			' With an existing connection, loading the new timestamp is a single command and needs
			' no reopen.
			sendloadshort(result.servercontext, CShort(result.deviceorobjectid), result.timestamp, result.connectionid, syncid)
		End If
		metaloadingimage.Refresh()
	End Sub

	''' <summary>
	''' Copies a search result's display fields into a new METALIST grid row; the paging loops pass
	''' a 1-based id.
	''' </summary>
	Private Sub addrowposition(id As Integer, result As SearchResult)
		Dim newrow As METALISTRow = metalisttable.NewMETALISTRow

		newrow.id = id
		newrow.starttime = result.tablestarttime
		newrow.stoptime = result.tablestoptime
		newrow.server = result.tableserver
		newrow.device = result.tabledevice
		newrow.source = result.tablesource
		newrow.data = result.tabledata
		newrow.starttimestamp = result.tablestarttimestamp
		newrow.stoptimestamp = result.tablestoptimestamp
		newrow.serverid = result.tableserverid
		newrow.deviceorobjectid = result.tabledeviceorobjectid
		newrow.sourceorelementid = result.tablesourceorelementid
		newrow.eventsourceid = result.tableeventsourceid

		metalisttable.AddMETALISTRow(newrow)
	End Sub

	'Get media record on replay
	Private Sub sendloadsample(servercontext As Short, deviceid As Short, timestamp As Long, connectionid As Long, optimize As Integer)
		' nanos becomes 2 only when optimize is 2; the slider passes 1, so it sends 0.
		Dim nanos = 0
		If optimize = 2 Then nanos = 2
		' Field order is command, subcommand, device, timestamp, connection, optimize, two zeros,
		' nanos.
		Dim sendstring = {"media", "loadsample", Converter.ToString(deviceid), Converter.ToString(timestamp), Converter.ToString(connectionid), Converter.ToString(optimize), "0", "0", Converter.ToString(nanos)}
		galvefen.maincontext.servercommanders(servercontext).SendCommand(sendstring, 0, 0, False, 0, Nothing)
	End Sub

	Private Sub sendloadshort(servercontext As Short, deviceid As Short, timestamp As Long, connectionid As Long, syncid As Integer)
		Dim sendstring = {"media", "loadshort", Converter.ToString(deviceid), Converter.ToString(timestamp), Converter.ToString(connectionid), Converter.ToString(syncid)}
		galvefen.maincontext.servercommanders(servercontext).SendCommand(sendstring, 0, 0, False, 0, Nothing)
	End Sub

	''' <summary>
	''' Sync is stopped before hiding so a hidden viewer is not left in the sync chain.
	''' </summary>
	Private Sub hidevideopositions()
		For i = 0 To 15
			metaviewers(i).StopSync()
			metaviewers(i).HideVideo()
			metaviewers(i).Hide()
		Next
	End Sub

	''' <summary>
	''' The slider is centred because metaslider_ValueScroll maps the midpoint to the result's own
	''' timestamp.
	''' </summary>
	Private Sub resetselection()
		metaselectedindex = -1
		metaselector.Visible = False
		metaslider.Value = metaslider.Maximum \ 2
		metaslider.Enabled = False
	End Sub

	''' <summary>
	''' Index -1 only clears the current selection. Changing selection resets the preview slider to
	''' Minimum and disables it until a new viewer is selected.
	''' </summary>
	Private Sub selectrecordviewer(index As Integer, focus As Boolean)
		If index <> recordselectedindex Then
			If recordselectedindex > -1 Then
				recordselector.Visible = False
				recordviewers(recordselectedindex).SetCaptionColor(Color.Empty)
				previewslider.Value = previewslider.Minimum
				previewslider.Enabled = False
			End If

			recordselectedindex = index

			If index <> -1 Then
				recordviewers(index).SetCaptionColor(telmevia.Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN)
				recordselector.SelectControl(recordviewers(index))
				If focus Then recordviewers(index).Focus()
				previewslider.Enabled = True
			End If
		End If
	End Sub

	''' <summary>
	''' Unlike selectrecordviewer there is no deselect path; re-selecting the same index leaves the
	''' slider where it is.
	''' </summary>
	Private Sub selectmetaviewer(index As Integer)
		If index <> metaselectedindex Then
			metaselectedindex = index
			metaselector.SelectControl(metaviewers(index))
			metaslider.Value = metaslider.Maximum \ 2
			metaslider.Enabled = True
		End If
	End Sub

	Private Sub recordclickhandler(sender As Object)
		Dim index = CInt(CType(sender, BaseViewer).Tag)
		selectrecordviewer(index, True)
	End Sub

	''' <summary>
	''' Ignored while preview media is active. For non-backup previews, a dual login check is raised
	''' first when no dual user is set, then VIEWTRACK permission is required.
	''' </summary>
	Private Sub recordvideodoubleclickhandler(sender As Object)
		If previewmediaflag Then Return

		If Not previewisbackup Then
			If galvefen.maincontext.dualuserid = 0 Then RaiseEvent CheckDualLogin(Me, galvefen.maincontext, atscommon.SecurityCommon.CameraPermissions.VIEWTRACK, 0, 0)
			If Not galvefen.maincontext.security.GetCameraPermission(previewservercontext, previewdeviceid, atscommon.SecurityCommon.CameraPermissions.VIEWTRACK) Then
				galvefen.MessageBox(Me, galvefen.COMMONTEXTS.commonnoaccesstext, MsgBoxStyle.Critical, galvefen.msgboxtitle, 0)
				Return
			End If
		End If

		Dim viewer = CType(sender, BaseViewer)

		Dim ptzaccessflag = 0
		' The ptz flag is 1 only with VIEWBIRDSEYETRACK permission and is sent as the single entry
		' of the ptz list.
		If galvefen.maincontext.security.GetCameraPermission(previewservercontext, previewdeviceid, atscommon.SecurityCommon.CameraPermissions.VIEWBIRDSEYETRACK) Then ptzaccessflag = 1

		Dim servers As New List(Of Short) From {previewservercontext}
		Dim cameraservers As New List(Of Short) From {previewservercontext}
		Dim devices As New List(Of Short) From {previewdeviceid}
		Dim nanos As New List(Of Integer) From {0}
		Dim ptz As New List(Of Integer) From {ptzaccessflag}
		' Requests a one-camera download from the viewer's userlong1 time over
		' previewnanoresolution.
		RaiseEvent MediaDownload(1, galvefen.maincontext, servers, cameraservers, devices, nanos, ptz, viewer.userlong1, viewer.userlong1 + previewnanoresolution, "", Nothing)

	End Sub

	Private Sub recordcaptiondoubleclickhandler(sender As Object)
		' Needs a valid server context and a nonzero device, and does nothing for backup previews.
		If previewservercontext = -1 OrElse previewdeviceid = 0 OrElse previewisbackup Then Return

		Dim viewer = CType(sender, BaseViewer)

		RaiseEvent ReplayDevice(galvefen.maincontext, previewservercontext, previewdeviceid, viewer.GetRenderTimestamp, 0)

	End Sub

	Private Sub metaviewerclickhandler(sender As Object)
		Dim index = CInt(CType(sender, LiveViewer).Tag)
		selectmetaviewer(index)
	End Sub

	''' <summary>
	''' Uses the rendered time when the viewer has one, else the result timestamp. Results with an
	''' event source replay the event; others replay the device.
	''' </summary>
	Private Sub metaviewerdoubleclickhandler(sender As Object)
		Dim viewer = CType(sender, LiveViewer)
		Dim index = CInt(viewer.Tag)
		Dim result = searchvideopage(index)
		Dim timestamp = viewer.GetRenderTimestamp
		If timestamp = 0 Then timestamp = result.timestamp

		If result.eventsourceid > 0 Then
			RaiseEvent ReplayEvent(galvefen.maincontext, result.eventsourceid, timestamp, 101)
		Else
			RaiseEvent ReplayDevice(galvefen.maincontext, result.servercontext, CShort(result.deviceorobjectid), timestamp, 0)
		End If
	End Sub

	Private Sub metaviewercaptiondoubleclickhandler(sender As Object)
		Dim viewer = CType(sender, LiveViewer)
		Dim index = CInt(viewer.Tag)
		Dim result = searchvideopage(index)
		' Only acts after metaviewerseekedhandler has marked the result as shown.
		If result.shown <> 0 Then
			Dim timestamp = viewer.GetRenderTimestamp
			If timestamp = 0 Then timestamp = result.timestamp

			RaiseEvent ReplayDevice(galvefen.maincontext, result.servercontext, CShort(result.deviceorobjectid), timestamp, 0)
		End If
	End Sub

	''' <summary>
	''' Stores the new connection id so the next openvideoposition for the same device can reuse it,
	''' then loads the result timestamp with the userdata as sync id.
	''' </summary>
	Private Sub metaviewerconnectedhandler(sender As LiveViewer, servercontext As Short, deviceid As Short, content As Integer, userdata As Integer, connectionid As Long)
		Dim index = CInt(sender.Tag)
		Dim result = searchvideopage(index)
		result.connectionid = connectionid
		result.connectionexists = 1
		sendloadshort(servercontext, deviceid, result.timestamp, connectionid, userdata)
	End Sub

	''' <summary>
	''' Fires once the viewer has seeked; it stamps the result time on the caption and enables
	''' slider and caption actions.
	''' </summary>
	Private Sub metaviewerseekedhandler(sender As LiveViewer)
		metaloadingimage.Refresh()
		Dim index = CInt(sender.Tag)
		Dim result = searchvideopage(index)
		sender.DisplayTime(True, StringAlignment.Far, result.timestamp)
		result.shown = 1
	End Sub

	Private Sub metaviewerreconnecthandler(sender As LiveViewer)
		sender.userlong1 = 1      'reconnect flag
	End Sub

	''' <summary>
	''' Lays out 4x4 tiles with a left margin of iconox. Example at scale 1 on a 1000x500 panel:
	''' width (1000-32-6)\4=240, height (500-10)\4=122, and tile 5 (row 1, column 1) lands at
	''' (258,126).
	''' </summary>
	Private Sub placemetaviewers()
		Dim iconox = CInt(16 * telmevia.Skin.monitordpixfactor)
		Dim iconoy = CInt(16 * telmevia.Skin.monitordpiyfactor)
		Dim gaps = CInt(2 * telmevia.Skin.monitordpixfactor)
		Dim gapsy = CInt(2 * telmevia.Skin.monitordpiyfactor)
		Dim controlrectangle As New Rectangle(0, 0, metapreviewpanel.Width, metapreviewpanel.Height)

		Dim videosize As New Size With {
			.Width = (controlrectangle.Width - 2 * iconox - 3 * gaps) \ 4,
			.Height = (controlrectangle.Height - 5 * gapsy) \ 4
		}

		metapreviewpanel.SuspendLayout()
		For i = 0 To 15
			Dim row = i \ 4
			Dim column = i - row * 4

			metaviewers(i).Location = New Point(iconox + column * (videosize.Width + gaps), gapsy + row * (videosize.Height + gapsy))
			metaviewers(i).Size = videosize
		Next
		metapreviewpanel.ResumeLayout()
	End Sub

	Private Sub metapreviewpanel_SizeChanged(sender As Object, e As EventArgs) Handles metapreviewpanel.SizeChanged
		' Only relayouts once formloadstatus is exactly 2.
		If formloadstatus <> 2 Then Return

		placemetaviewers()
	End Sub

	Private Sub metasearchpanel_SizeChanged(sender As Object, e As EventArgs) Handles metasearchpanel.SizeChanged
		If formloadstatus < 2 Then Return

		' Despite the name this is the height left after two head panels; 4/9 goes to the search
		' panel. Example: height 500 with 25-pixel heads gives 450, split 200 and 250.
		Dim totalwidth = metasearchpanel.Height - 2 * searchheadpanel.Height
		Dim searchcontrolsize = CInt(totalwidth * 4 / 9)
		searchmainpanel.Height = searchcontrolsize
		metasourceheadpanel.Top = searchmainpanel.Top + searchmainpanel.Height
		metasourcemainpanel.Top = metasourceheadpanel.Top + metasourceheadpanel.Height
		metasourcemainpanel.Height = totalwidth - searchcontrolsize
	End Sub

	Private Sub metagrid_CustomDrawCell(sender As Object, e As RowCellCustomDrawEventArgs) Handles metagrid.CustomDrawCell
		Dim row = CType(metagrid.GetDataRow(e.RowHandle), METALISTRow)
		If row Is Nothing Then Return

		' Blanks column 1 (the stop time) for rows whose stop timestamp is 0.
		If e.Column.AbsoluteIndex = 1 AndAlso row.stoptimestamp = 0 Then
			e.DisplayText = ""
			Return
		End If

	End Sub

	Private Sub metagrid_DoubleClick(sender As Object, e As EventArgs) Handles metagrid.DoubleClick
		Dim row = metalistgridhelper.GetSingleSelectedRow
		If row Is Nothing Then Return

		If row.eventsourceid > 0 Then
			RaiseEvent ReplayEvent(galvefen.maincontext, row.eventsourceid, row.starttimestamp, 101)
		Else
			' The grid's server id is one higher than the server context that ReplayDevice takes.
			RaiseEvent ReplayDevice(galvefen.maincontext, CShort(row.serverid - 1), CShort(row.deviceorobjectid), row.starttimestamp, 0)
		End If
	End Sub

	''' <summary>
	''' Scrubs only a selected viewer whose media is initialized, whose connection exists and whose
	''' result has been shown.
	''' </summary>
	Private Sub metaslider_ValueScroll(sender As Object) Handles metaslider.ValueScroll
		If metaselectedindex = -1 Then Return
		If metaviewers(metaselectedindex).MediaStatus < 1 Then Return   ' return if slider video audio not initialized
		Dim searchresult = searchvideopage(metaselectedindex)
		If searchresult.connectionexists = 0 OrElse searchresult.shown = 0 Then Return       ' return if connection closed

		' The slider spans 600,000,000 timestamp units centred on the result. Example: Value =
		' Maximum/2 gives add 300,000,000 and the exact result timestamp, while Value 0 requests
		' 300,000,000 units earlier.
		Dim add = metaslider.Value / metaslider.Maximum
		add *= 600 * 1000 * 1000
		Dim timestamp = searchresult.timestamp - 300 * 1000 * 1000 + CLng(add)
		sendloadsample(searchresult.servercontext, CShort(searchresult.deviceorobjectid), timestamp, searchresult.connectionid, 1)
	End Sub

	''' <summary>
	''' Steps back one page within the already loaded searchtotallist. The offset moves back by the
	''' page size, clamped at 0.
	''' </summary>
	Private Sub metapreviousbutton_Click(sender As Object, e As EventArgs) Handles metapreviousbutton.Click
		resetselection()
		hidevideopositions()
		metalisttable.Clear()
		noresultlabel.Visible = False

		Dim newcount = METAVIEWERCOUNT
		If rowscheck.Checked Then newcount = CInt(rowscombo.SelectedItem)

		metasearchpageoffset -= newcount
		If metasearchpageoffset < 0 Then metasearchpageoffset = 0

		searchresultcount = Math.Min(searchtotallist.Count - metasearchpageoffset, newcount)
		For i = 0 To searchresultcount - 1
			Dim result = searchtotallist(metasearchpageoffset + i)
			' Style 0 fills at most METAVIEWERCOUNT viewers; other styles fill grid rows. Results
			' without accessflag leave their slot empty.
			If metasearchstyle = 0 Then
				If i < METAVIEWERCOUNT AndAlso result.accessflag Then openvideoposition(i, result)
			Else
				If result.accessflag Then addrowposition(i + 1, result)
			End If
		Next

		metapreviousbutton.Enabled = metasearchpageoffset > 0
		' A short page is taken as the end of the data, so Next is disabled.
		metanextbutton.Enabled = searchresultcount = newcount
	End Sub

	Private Sub metanextbutton_Click(sender As Object, e As EventArgs) Handles metanextbutton.Click
		resetselection()
		hidevideopositions()
		metalisttable.Clear()
		noresultlabel.Visible = False

		Dim newcount = METAVIEWERCOUNT
		If rowscheck.Checked Then newcount = CInt(rowscombo.SelectedItem)

		' Advances by the number of entries shown on the current page, not by the page size.
		metasearchpageoffset += searchresultcount

		' Pages within loaded results locally; past the end it asks the server for more results
		' starting at the last loaded timestamp.
		If metasearchpageoffset < searchtotallist.Count Then
			searchresultcount = Math.Min(searchtotallist.Count - metasearchpageoffset, newcount)
			For i = 0 To searchresultcount - 1
				Dim result = searchtotallist(metasearchpageoffset + i)
				If metasearchstyle = 0 Then
					If i < METAVIEWERCOUNT AndAlso result.accessflag Then openvideoposition(i, result)
				Else
					If result.accessflag Then addrowposition(i + 1, result)
				End If
			Next

			metapreviousbutton.Enabled = True
			metanextbutton.Enabled = searchresultcount = newcount
		Else
			metapreviousbutton.Enabled = False
			metanextbutton.Enabled = False
			searchresultcount = 0

			metasearchid += 1
			' Index offset - 1 is the last entry already loaded.
			metafirsttimestamp = searchtotallist(metasearchpageoffset - 1).timestamp
			Dim sendstring = {"metadata", "search", Converter.ToString(metasearchid), metadeviceorobjectdata, metasourceorelementdata, metasourceuserdata, Converter.ToString(metafirsttimestamp), Converter.ToString(metalasttimestamp), Converter.ToString(newcount), Converter.ToString(metasearchdataoffset)}
			' Server context -1 sends through the admin commander, otherwise through that server's
			' commander. On a send failure it returns before any running state is set.
			If metaservercontext = -1 Then
				If Not galvefen.maincontext.admincommander.SendCommand(sendstring, 0, 0, False, 0, Nothing) Then
					galvefen.MessageBox(Me, galvefen.GetText("common", 1), MsgBoxStyle.Critical, galvefen.msgboxtitle, 0)
					Return
				End If
			Else
				If Not galvefen.maincontext.servercommanders(metaservercontext).SendCommand(sendstring, 0, 0, False, 0, Nothing) Then
					galvefen.MessageBox(Me, galvefen.GetText("common", 2), MsgBoxStyle.Critical, galvefen.msgboxtitle, 0)
					Return
				End If
			End If
			' Marks a search as running and locks the search controls and page style while it
			' runs.
			metasearchcount = newcount
			metasearchrunning = True
			metaloadingimage.Visible = True
			metasearchbutton.Enabled = False
			metasearchcombo.Enabled = False
			metasearchstylepanel.Enabled = False
		End If
	End Sub

#Region "metadata export"

	''' <summary>
	''' Validates the search inputs, builds the same condition strings as a search, and asks for a
	''' file. It then sends an export command and records the export state.
	''' </summary>
	Private Sub exportmetabutton_Click(sender As Object, e As EventArgs) Handles exportmetabutton.Click
		If metasearchcombo.SelectedIndex = -1 Then
			metasearchcombo.Focus()
			Return
		End If

		' The export command needs server version 25.3.1 or higher.
		If Not galvefen.maincontext.systemversion.Check(25, 3, 1) Then
			galvefen.MessageBox(Me, galvefen.GetText("common", 106), MsgBoxStyle.Information, galvefen.msgboxtitle, 0)
			Return
		End If

		Dim sourceorelementdata = ""
		Dim sourceuserdata = ""
		Dim deviceorobjectdata = ""

		Dim selectedmetadevice() = metadevicegridhelper.GetAllSelectedRows()
		' Contexts below 2 take their sources from the search control, with mode -1 rejected and
		' mode 2 prefixed with "M". Other contexts require selected devices and join the ids of
		' the selected elements.
		If metasearchcontext < 2 Then
			Dim sourcelist As New List(Of Long)
			Dim mode = searchcontrol.GetSearchCondition(sourcelist, sourceuserdata)
			If mode = -1 Then
				galvefen.MessageBox(Me, galvefen.GetText(Name, 65), MsgBoxStyle.Exclamation, galvefen.msgboxtitle, 0)
				Return
			End If
			sourceorelementdata = String.Concat(If(mode = 2, "M", ""), StringHelper.FromList(sourcelist, ","c))
		Else
			If selectedmetadevice.Length = 0 Then
				galvefen.MessageBox(Me, galvefen.GetText(Name, 501), MsgBoxStyle.Exclamation, galvefen.msgboxtitle, 0)
				Return
			End If

			For i = 0 To metaelementlistbox.SelectedIndices.Count - 1
				If i > 0 Then sourceorelementdata &= ","
				sourceorelementdata &= Converter.ToString(galvefen.ParseIDI(metaelementlistbox.Items(metaelementlistbox.SelectedIndices(i))))
			Next
		End If

		For i = 0 To selectedmetadevice.Length - 1
			If i > 0 Then deviceorobjectdata &= ","
			deviceorobjectdata &= Converter.ToString(selectedmetadevice(i).id)
		Next

		'Any additional processing to be done
		If metasearchcontext = 2 Then deviceorobjectdata = "O" & deviceorobjectdata

		Dim tstarttime = fromdateedit.DateTime
		Dim tstoptime = todateedit.DateTime
		Dim tstartdate = fromtimeedit.Time
		Dim tstopdate = totimeedit.Time
		' The date edits supply the date and the time edits add hour, minute and second;
		' milliseconds are not carried.
		tstarttime = tstarttime.AddHours(tstartdate.Hour)
		tstarttime = tstarttime.AddMinutes(tstartdate.Minute)
		tstarttime = tstarttime.AddSeconds(tstartdate.Second)
		tstoptime = tstoptime.AddHours(tstopdate.Hour)
		tstoptime = tstoptime.AddMinutes(tstopdate.Minute)
		tstoptime = tstoptime.AddSeconds(tstopdate.Second)

		'At most 1 year
		If tstoptime.Subtract(tstarttime).TotalDays > 370 Then
			galvefen.MessageBox(Me, galvefen.GetText(Name, 75), MsgBoxStyle.Information, galvefen.msgboxtitle, 0)
			Return
		End If

		If telmevia.Skin.mastercloseflag Then Return
		Dim filename = ""
		If metasavedialog.ShowDialog(Me) = DialogResult.OK Then filename = metasavedialog.FileName
		If filename = "" Then Return

		Dim append As Boolean = True
		' Answering Yes makes the local flag False, and StreamWriter receives it negated, so the
		' file is appended. A new file or a No answer overwrites it.
		If File.Exists(filename) Then append = galvefen.MessageBox(Me, galvefen.GetText(Name, 66), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, galvefen.msgboxtitle, 0) = MsgBoxResult.No
		Try
			exportwriter = New StreamWriter(filename, Not append)
		Catch ex As Exception
			galvefen.MessageBox(Me, galvefen.GetText("common", 36), MsgBoxStyle.Critical, galvefen.msgboxtitle, 0)
			Return
		End Try

		'Translate to UTC
		Dim starttimestamp = tstarttime.ToUniversalTime.ToFileTimeUtc
		Dim stoptimestamp = tstoptime.ToUniversalTime.ToFileTimeUtc

		exportmetasearchid += 1
		' Asks for EXPORTPAGECOUNT entries per page, with both trailing offsets starting at 0.
		Dim sendtextstring = {"metadata", "export", Converter.ToString(exportmetasearchid), deviceorobjectdata, sourceorelementdata, sourceuserdata, Converter.ToString(starttimestamp), Converter.ToString(stoptimestamp), Converter.ToString(EXPORTPAGECOUNT), "0", "0"}
		If metaservercontext = -1 Then
			If Not galvefen.maincontext.admincommander.SendCommand(sendtextstring, 0, 0, False, 0, Nothing) Then
				galvefen.MessageBox(Me, galvefen.GetText("common", 1), MsgBoxStyle.Critical, galvefen.msgboxtitle, 0)
				Return
			End If
		Else
			If Not galvefen.maincontext.servercommanders(metaservercontext).SendCommand(sendtextstring, 0, 0, False, 0, Nothing) Then
				galvefen.MessageBox(Me, galvefen.GetText("common", 2), MsgBoxStyle.Critical, galvefen.msgboxtitle, 0)
				Return
			End If
		End If

		' Keeps the export parameters in form fields with timestamp and data offset reset to 0.
		' exportrunning is what closemetadataexport checks.
		exportmetaservercontext = metaservercontext
		exportmetadeviceorobjectdata = deviceorobjectdata
		exportmetasourceorelementdata = sourceorelementdata
		exportmetasourceuserdata = sourceuserdata
		exportmetafirsttimestamp = starttimestamp
		exportmetalasttimestamp = stoptimestamp
		exportmetatimestamp = 0
		exportmetadataoffset = 0
		exportrunning = True
		exporttimer.Enabled = True
		exportloadingimage.Visible = True
		exportmetabutton.Enabled = False
	End Sub

	''' <summary>
	''' Returns unless an export is running, so repeated calls are harmless. Exceptions from closing
	''' the writer are swallowed and the UI is still restored.
	''' </summary>
	Private Sub closemetadataexport()
		If Not exportrunning Then Return

		Try
			exportwriter.Close()
		Catch ex As Exception
		End Try
		exportrunning = False
		exporttimer.Enabled = False
		exportloadingimage.Visible = False
		exportmetabutton.Enabled = True
	End Sub

	''' <summary>
	''' Each tick ends the export by closing the writer.
	''' </summary>
	Private Sub exporttimer_Tick(sender As Object, e As EventArgs) Handles exporttimer.Tick
		closemetadataexport()
	End Sub

	''' <summary>
	''' Opens the filter builder with the current filter and the known data columns. On OK it
	''' applies the result and reruns data entry with False.
	''' </summary>
	Private Sub builderbutton_Click(sender As Object, e As EventArgs) Handles builderbutton.Click
		Dim filter = searchcontrol.GetSearchFilter
		If filter Is Nothing Then Return

		Dim builder As New fBuilder
		builder.Setup(filter, True)
		builder.SetColumnList(datacolumnhintlist.Keys)
		If builder.ShowDialog(Me) = DialogResult.OK Then
			searchcontrol.SetSearchFilter(builder.resultfilter)
			searchcontrol_DataEntered(False)
		End If
		builder.Dispose()
	End Sub

	''' <summary>
	''' Collects the dynamic column keys found in a data string into the hint list used by the
	''' builder. A repeated key only resets its value, and new keys stop once the list holds
	''' EXPORTPAGECOUNT entries.
	''' </summary>
	Private Sub adddatatohintlist(data As String)
		dataexpression.Reset()
		dataexpression.Parse(data, True, True, False)
		If dataexpression.dynamichascolumns Then
			For Each column In dataexpression.dynamickeylist
				If datacolumnhintlist.Count < EXPORTPAGECOUNT Then datacolumnhintlist(column) = ""
			Next
		End If
	End Sub

#End Region

End Class
