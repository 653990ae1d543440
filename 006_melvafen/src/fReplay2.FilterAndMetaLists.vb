' Handles the alarm list's filter panel, the formatting of stored alarm comments, the metadata
' device/object pickers, the record viewer layout and the dispatch of metadata searches for the
' replay form. Typing in any filter box restarts filtertimer, and its tick reloads alarms from
' page 0, so edits are debounced. A device grid selection either refreshes searchcontrol or fills
' the element list, depending on metasearchcontext. metasearchbutton_Click reads those selections
' and the from/to editors, sends one search command, and only on success copies its parameters
' into the meta* and chart* fields. chartbutton_Click later reuses the chart* fields.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Text
Imports System.Windows.Forms
Imports atscommon
Imports lanradex
Imports atsobservercommon
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks
Imports atscomm
Imports telmevia


Partial Public Class fReplay2
  Inherits fSkin

  ''' <summary>
  ''' Refuses to run below system version 25.3.1. Otherwise it builds the from/to instants and opens
  ''' the chart modally. The dialog is disposed and the field cleared once it closes, so chartdialog
  ''' is only non-Nothing while the dialog is shown.
  ''' </summary>
  Private Sub chartbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chartbutton.Click
    If Not galvefen.maincontext.systemversion.Check(25, 3, 1) Then
      galvefen.MessageBox(Me, galvefen.GetText("common", 106), MsgBoxStyle.Information, galvefen.msgboxtitle)
      Return
    End If


    Dim fda As DateTime = fromdateedit.DateTime
    Dim tda As DateTime = todateedit.DateTime
    Dim fti As DevExpress.XtraEditors.TimeEdit = fromtimeedit
    Dim tti As DevExpress.XtraEditors.TimeEdit = totimeedit
    ' The hour, minute and second of the time editor are added to whatever DateTime the date
    ' editor holds, and milliseconds are dropped. For example, a date at midnight plus a time of
    ' 14:05:30 gives 14:05:30 on that day.
    Dim fDateTime = fda.AddHours(fti.Time.Hour())
    fDateTime = fDateTime.AddMinutes(fti.Time.Minute())
    Dim fTimestamp = fDateTime.AddSeconds(fti.Time.Second())
    Dim tDateTime = tda.AddHours(tti.Time.Hour())
    tDateTime = tDateTime.AddMinutes(tti.Time.Minute())
    Dim tTimestamp = tDateTime.AddSeconds(tti.Time.Second())

    chartdialog = New fChart
    ' chartset becomes True only after a metadata search was sent successfully. Before that, the
    ' chart gets the time range alone.
    If Not chartset Then
      chartdialog.Setup(fTimestamp, tTimestamp)
    Else
      chartdialog.Setup(chartexternal, chartservercontext, chartdeviceorobjectdata, _
                        chartsourceorelementdata, chartsourceuserdata, fTimestamp, tTimestamp)
    End If
    chartdialog.ShowDialog(Me)
    chartdialog.Dispose()
    chartdialog = Nothing

  End Sub

  Private Sub centercontrol(control As Control, incontrol As Control)

    control.SuspendLayout()
    ' Centers control over incontrol in the coordinates of incontrol's parent. For example, Left
    ' 10 and Width 200 with a control 50 wide gives 10 + 75 = 85.
    control.Left = incontrol.Left + CInt((incontrol.Width - control.Width) / 2)
    control.Top = incontrol.Top + CInt((incontrol.Height - control.Height) / 2)
    control.ResumeLayout()

  End Sub

  Private Sub alarmgridcontrol_SizeChanged(sender As System.Object, e As System.EventArgs) Handles alarmgridcontrol.SizeChanged

    centercontrol(alarmloadingimage, alarmgridcontrol)

    ' A Tag of "1" marks the filter panel as open. The filter controls are only repositioned while
    ' they are visible.
    If CStr(filterpanel.Tag) = "1" Then
      updatefilterslayout()
    End If

  End Sub

  Private Sub commentmemobox_SizeChanged(sender As System.Object, e As System.EventArgs) Handles commentmemobox.SizeChanged

    centercontrol(commentloadingimage, commentmemobox)

  End Sub

  ''' <summary>
  ''' The panel's Tag string holds the open/closed state. The extra gap scales with DPI: a factor of
  ''' 1.5 gives 24 pixels.
  ''' </summary>
  Private Sub togglefilterpanel()

    Dim offsetY = CInt(16 * Skin.monitordpiyfactor)
    If CStr(filterpanel.Tag) = "1" Then
      ' On closing, the pending debounce is stopped and the grid takes back the panel's height
      ' plus the gap. Clearing a non-empty box fires filtertextchangedhandler, which re-enables
      ' filtertimer, so a reload without filters follows.
      filtertimer.Enabled = False
      filterpanel.Visible = False
      filterpanel.Tag = "0"
      alarmgridcontrol.SuspendLayout()
      alarmgridcontrol.Top = filterpanel.Top
      alarmgridcontrol.Height += filterpanel.Height + offsetY
      alarmgridcontrol.Width = filterpanel.Width
      alarmgridcontrol.ResumeLayout()
      devicetextbox.Text = ""
      sourcetextbox.Text = ""
      datatextbox.Text = ""
      commenttextbox.Text = ""
    Else
      ' On opening, the grid moves down and shrinks by the same amount. The panel is made visible
      ' before updatefilterslayout places the controls.
      alarmgridcontrol.SuspendLayout()
      alarmgridcontrol.Top = filterpanel.Top + filterpanel.Height + offsetY
      alarmgridcontrol.Height -= filterpanel.Height + offsetY
      alarmgridcontrol.ResumeLayout()
      filterpanel.Visible = True
      filterpanel.Tag = "1"
      updatefilterslayout()
    End If

  End Sub

  ''' <summary>
  ''' Places each filter control above grid columns 1 to 5. The calendar button keeps its width.
  ''' Each text box is passed ByRef as flexible, so its Width property is copied back resized to fit
  ''' its column.
  ''' </summary>
  Private Sub updatefilterslayout()

    calendarbutton.Left = centerabovecolumn(alarmgrid, 1, False, calendarbutton.Width)
    devicetextbox.Left = centerabovecolumn(alarmgrid, 2, True, devicetextbox.Width)
    sourcetextbox.Left = centerabovecolumn(alarmgrid, 3, True, sourcetextbox.Width)
    datatextbox.Left = centerabovecolumn(alarmgrid, 4, True, datatextbox.Width)
    commenttextbox.Left = centerabovecolumn(alarmgrid, 5, True, commenttextbox.Width)

  End Sub

  Private Sub calendarbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles calendarbutton.Click

    Dim update As Boolean

    ' The dialog is seeded with the current day range and the MAXALARMDAYRANGE limit. The fields
    ' change only on OK, and alarms then reload from page 0 after the dialog is disposed.
    Dim calendar As New fCalendar
    calendar.Setup(alarmfirstday, alarmlastday, MAXALARMDAYRANGE)
    If calendar.ShowDialog(Me) = DialogResult.OK Then
      alarmfirstday = calendar.selectedfirstdate
      alarmlastday = calendar.selectedlastdate
      alarmdaycount = calendar.selectedcount
      update = True
    End If
    calendar.Dispose()

    If update Then
      loadalarms(0)
    End If

  End Sub

  Private Sub filtertextchangedhandler(sender As Object, e As EventArgs) Handles devicetextbox.TextChanged, sourcetextbox.TextChanged, datatextbox.TextChanged, commenttextbox.TextChanged

    ' Turning the timer off and on restarts its interval. loadalarms therefore runs only after
    ' typing has paused for one full interval.
    filtertimer.Enabled = False
    filtertimer.Enabled = True

  End Sub

  Private Sub filtertimer_Tick(sender As System.Object, e As System.EventArgs) Handles filtertimer.Tick

    ' While alarmsflag is set, the timer is left running, so the reload is retried on the next
    ' tick instead of being lost.
    If Not alarmsflag Then
      filtertimer.Enabled = False
      loadalarms(0)
    End If

  End Sub

  ''' <summary>
  ''' Returns the Left for a control centered over column index, measured from the start of column 0
  ''' by summing the VisibleWidth of the earlier columns. With flexible set, width is replaced by
  ''' the column width minus a DPI-scaled 32, never below 32. For example, at factor 1 with column 0
  ''' at 100 and column 1 at 150: offsetx is 100, width becomes 118, and the result is 100 + 16 =
  ''' 116.
  ''' </summary>
  Private Function centerabovecolumn(view As GridView, index As Integer, flexible As Boolean, _
                                     ByRef width As Integer) As Integer

    Dim offsetwidth = CInt(32 * Skin.monitordpixfactor)
    Dim offsetx As Integer
    For i = 0 To index - 1
      offsetx += view.Columns(i).VisibleWidth
    Next
    Dim basewidth = view.Columns(index).VisibleWidth
    If flexible Then
      width = basewidth - offsetwidth
      ' A narrow column still gets a box at least offsetwidth wide. With a 40-pixel column, width
      ' becomes 32 and the box starts 4 pixels into the column.
      If width < offsetwidth Then
        width = offsetwidth
      End If
    End If
    Return offsetx + CInt((basewidth - width) / 2)

  End Function

  Private Sub previousbutton_Click(sender As System.Object, e As System.EventArgs) Handles previousbutton.Click

    loadalarms(pageindex - 1)

  End Sub

  Private Sub nextbutton_Click(sender As System.Object, e As System.EventArgs) Handles nextbutton.Click

    loadalarms(pageindex + 1)

  End Sub

  Private Sub infobutton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles infobutton2.Click

    galvefen.MessageBox(Me, galvefen.GetText(Name, 48), MsgBoxStyle.Information, galvefen.msgboxtitle)

  End Sub

  ''' <summary>
  ''' Stored comments are records separated by "&lt;ateascomment&gt;". Each record is split into at
  ''' most four '|' fields, so the text in field 3 may itself contain '|'. Field 0 of the first
  ''' record is returned as the close timestamp, and an empty comment gives 0.
  ''' </summary>
  Private Function getalarmclosetimestamp(comment As String) As Long

    If comment = "" Then Return 0
    Dim commentitems = comment.Split({"<ateascomment>"}, StringSplitOptions.RemoveEmptyEntries)
    Dim headeritems = commentitems(0).Split({"|"c}, 4)
    Return Converter.ToLong(headeritems(0))

  End Function

  Private Function getalarmcommentshort(comment As String) As String

    If comment = "" Then Return ""

    Dim commentitems = comment.Split({"<ateascomment>"}, StringSplitOptions.RemoveEmptyEntries)
    ' The short form shows only the last record. Its field 0 is read as a UTC file time and shown
    ' in local time, and field 2 is resolved to a user name.
    Dim headeritems = commentitems(UBound(commentitems)).Split({"|"c}, 4)
    Dim timestamp = Converter.ToLong(headeritems(0))
    Dim userid = Converter.ToLong(headeritems(2))
    Dim header As String
    ' Three or fewer fields means the record carries no text.
    If UBound(headeritems) < 3 Then header = "" Else header = headeritems(3)
    Dim commenttime = Date.FromFileTimeUtc(timestamp).ToLocalTime()
    ' A lone record with no text is shown as accepttext. With several records, an empty last text
    ' stays empty.
    If UBound(commentitems) = 0 AndAlso header = "" Then header = accepttext
    ' "d.M HH:mm:ss" shows day and month without leading zeros or a year, followed by " (user):
    ' text".
    getalarmcommentshort = Format(commenttime, "d.M HH:mm:ss") + " (" + _
                           galvefen.GetUserName(galvefen.maincontext, userid) + "): " + header

  End Function

  ''' <summary>
  ''' Lists every record in stored order as a block: the full date with year and the user, then the
  ''' text on its own line, then a blank line. The StringBuilder starts at 200 characters and grows
  ''' as needed.
  ''' </summary>
  Private Function getalarmcommentlong(comment As String) As String

    If comment = "" Then Return ""

    Dim commentitems = comment.Split({"<ateascomment>"}, StringSplitOptions.RemoveEmptyEntries)
    Dim timestamp, userid As Long
    Dim header As String
    Dim commenttime As Date
    Dim builder As New StringBuilder(200)
    For index = 0 To commentitems.Length - 1
      Dim headeritems = commentitems(index).Split({"|"c}, 4)
      timestamp = Converter.ToLong(headeritems(0))
      userid = Converter.ToLong(headeritems(2))
      If UBound(headeritems) < 3 Then header = "" Else header = headeritems(3)
      commenttime = Date.FromFileTimeUtc(timestamp).ToLocalTime()
      ' Only the first record's empty text becomes accepttext. This matches getalarmcommentshort
      ' when there is a single record.
      If index = 0 AndAlso header = "" Then header = accepttext
      builder.Append(Format(commenttime, "d.M.yyyy HH:mm:ss") + " ")
      builder.Append("(" + galvefen.GetUserName(galvefen.maincontext, userid) + "):" + vbCrLf)
      builder.Append(header + vbCrLf + vbCrLf)
    Next

    Return builder.ToString

  End Function

  Private Sub infodownloadbutton_Click(sender As System.Object, e As System.EventArgs) Handles infodownloadbutton.Click

    galvefen.MessageBox(Me, galvefen.GetText(Name, 49), MsgBoxStyle.Information, galvefen.msgboxtitle)

  End Sub

  Private Sub servermediapanel_SizeChanged(sender As System.Object, e As System.EventArgs) Handles servermediapanel.SizeChanged

    centercontrol(nodatamessage, mediagridcontrol1)
    centercontrol(medialoadingimage, mediagridcontrol1)

  End Sub

  ''' <summary>
  ''' Lists every admin object as "id - name" in the shared device grid. Without the common Objects
  ''' permission the table is left empty. EndDataUpdate is also called on that early return so the
  ''' grid's update bracket is closed.
  ''' </summary>
  Private Sub loadmetaobjects()

    devicegrid.BeginDataUpdate()
    metadevicetable.Clear()

    If Not galvefen.maincontext.security.GetCommonPermission(atscommon.SecurityCommon.CommonPermissions.Objects) Then
      devicegrid.EndDataUpdate()
      Return
    End If
    Dim allobjects = galvefen.maincontext.admindataset.OBJECTS.Select
    For index = 0 To allobjects.Length - 1
      Dim device As GridData.METADEVICERow = metadevicetable.NewMETADEVICERow()
      device.id = allobjects(index).id
      device.name = Converter.ToString(allobjects(index).id) + " - " + allobjects(index).name
      metadevicetable.AddMETADEVICERow(device)
    Next
    devicegrid.EndDataUpdate()

  End Sub

  ''' <summary>
  ''' Server ids are 1-based, so servers(serverid - 1) is the matching entry. Servers whose profile
  ''' is "NO" and backup servers are left out of the list.
  ''' </summary>
  Private Sub loadmetaservers()

    Dim maincontext = galvefen.maincontext
    devicegrid.BeginDataUpdate()
    metadevicetable.Clear()

    For serverarrayindex = 0 To maincontext.serverids.Length - 1
      Dim serverid = maincontext.serverids(serverarrayindex)
      Dim servername = maincontext.servers(serverid - 1).name
      Dim serveractive = maincontext.servers(serverid - 1).profile <> "NO"
      If serveractive AndAlso maincontext.servers(serverid - 1).backup Then serveractive = False
      If serveractive Then
        Dim server As GridData.METADEVICERow = metadevicetable.NewMETADEVICERow()
        server.id = serverid
        server.name = Converter.ToString(serverid) + " - " + servername
        metadevicetable.AddMETADEVICERow(server)
      End If
    Next
    devicegrid.EndDataUpdate()

  End Sub

  ''' <summary>
  ''' The restriction string is either "ALL", which uses an empty filter and returns every device,
  ''' or an id list that is placed inside a DataTable "id in (...)" expression. Here servercontext
  ''' indexes servers directly, without the -1 used in loadmetaservers.
  ''' </summary>
  Private Sub loadmetadevices(servercontext As Short)

    Dim maincontext = galvefen.maincontext
    devicegrid.BeginDataUpdate()
    metadevicetable.Clear()

    Dim restriction = maincontext.security.GetRestrictionString(servercontext, _
                      SecurityCommon.CameraPermissions.ControlMetadata)
    Dim wherecondition As String = ""
    If restriction <> "ALL" Then wherecondition = "id in (" + restriction + ")"

    Dim alldevices = maincontext.servers(servercontext).serverdataset.DEVICES.Select(wherecondition, "id ASC")
    For devicearrayindex = 0 To alldevices.Length - 1
      Dim device As GridData.METADEVICERow = metadevicetable.NewMETADEVICERow()
      device.id = alldevices(devicearrayindex).id
      device.name = Converter.ToString(alldevices(devicearrayindex).id) + " - " + _
                    alldevices(devicearrayindex).name
      metadevicetable.AddMETADEVICERow(device)
    Next
    devicegrid.EndDataUpdate()

  End Sub

  Private Sub loadobjectelements(objectid As Integer)

    ' Elements of one object are sorted by userid and shown as "userid - name".
    ' metasearchbutton_Click reads the ids back from this text through ParseIDI, so the two must
    ' stay in step.
    Dim allelements = galvefen.maincontext.admindataset.OBJECTELEMENTS.Select("objectid=" + _
                      Converter.ToString(objectid), "userid ASC")
    metaelementlistbox.Items.Clear()
    metaelementlistbox.Items.BeginUpdate()
    For elementarraymemberindex = 0 To allelements.Length - 1
      Dim elementstring As String = Converter.ToString(allelements(elementarraymemberindex).userid) + _
                                    " - " + allelements(elementarraymemberindex).name
      metaelementlistbox.Items.Add(elementstring)
    Next
    metaelementlistbox.Items.EndUpdate()

  End Sub

  ''' <summary>
  ''' When metasearchcontext is below 2, a selection change only refreshes searchcontrol's sources.
  ''' In context 2 the element list is filled for exactly one selected object and cleared for none
  ''' or several.
  ''' </summary>
  Private Sub metadevicegridhelper_SelectionChanged() Handles metadevicegridhelper.SelectionChanged

    Dim selectedrows = metadevicegridhelper.GetAllSelectedRows()
    If metasearchcontext < 2 Then
      searchcontrol.RefreshSources()
    Else
      If selectedrows.Length = 1 Then
        loadobjectelements(selectedrows(0).id)
      Else
        metaelementlistbox.Items.Clear()
      End If
    End If

  End Sub

  Private Sub devicesearchbutton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                       Handles devicesearchbutton.Click

    If devicegrid.IsFindPanelVisible Then
      devicegrid.HideFindPanel()
    Else
      devicegrid.ShowFindPanel()
    End If

  End Sub

  Private Sub mediacontentlistbox_SelectedIndexChanged(ByVal sender As System.Object, _
                                                       ByVal e As System.EventArgs) _
                                                       Handles mediacontentlistbox.SelectedIndexChanged

    ' An index of -1 keeps the current panels. Index 0 shows the event panel, index 1 the bookmark
    ' panel, and any other index hides both.
    If mediacontentlistbox.SelectedIndex = -1 Then Return
    eventpanel.Visible = (mediacontentlistbox.SelectedIndex = 0)
    bookmarkpanel.Visible = (mediacontentlistbox.SelectedIndex = 1)

  End Sub

  Private Sub scenebutton_Click(sender As System.Object, e As System.EventArgs) Handles scenebutton.Click

    RaiseEvent SceneHelp()

  End Sub

  Private Sub videopreviewpanel_SizeChanged(sender As System.Object, e As System.EventArgs) Handles mediapreviewpanel.SizeChanged

    placerecordviewers()

  End Sub

  ''' <summary>
  ''' Arranges viewers in a grid with 2-pixel gaps, from a resolution choice of 4x3, 3x2, 2x2, 3x1
  ''' or 2x1. recordviewers needs at least columncount * rowcount entries. For example, a panel 800
  ''' wide with 4 columns gives (800 - 10) \ 4 = 197 per cell, and column 1 starts at 4 + 197 = 201.
  ''' </summary>
  Private Sub placerecordviewers()

    Dim index = resolutioncombo.SelectedIndex
    If index = -1 Then Return
    Dim columncount, rowcount As Integer
    Dim guiclasses As Size
    Select Case index
      Case 0
        columncount = 4 : rowcount = 3
      Case 1
        columncount = 3 : rowcount = 2
      Case 2
        columncount = 2 : rowcount = 2
      Case 3
        columncount = 3 : rowcount = 1
      Case 4
        columncount = 2 : rowcount = 1
    End Select
    guiclasses.Width = (mediapreviewpanel.Width - (columncount + 1) * 2) \ columncount
    guiclasses.Height = (mediapreviewpanel.Height - (rowcount + 1) * 2) \ rowcount
    For yindex = 0 To rowcount - 1
      For xindex = 0 To columncount - 1
        recordviewers(yindex * columncount + xindex).Location = _
          New Point(2 * (xindex + 1) + guiclasses.Width * xindex, _
                    2 * (yindex + 1) + guiclasses.Height * yindex)
        recordviewers(yindex * columncount + xindex).Size = guiclasses
      Next
    Next

  End Sub

  Private Sub rowscheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                       Handles rowscheck.CheckedChanged

    rowscombo.Enabled = rowscheck.Checked
    metapreviewpanel.Visible = Not rowscheck.Checked
    metarowspanel.Visible = rowscheck.Checked
    ' Rows mode shows the rows panel instead of the preview. If a search has already produced
    ' totals, it is rerun so the results match the new style.
    If rowscheck.Checked Then resetselection()

    If searchtotallist.Count <> 0 Then metasearchbutton_Click(metasearchbutton, e)

  End Sub

  Private Sub metasearchbutton_Click(sender As System.Object, e As System.EventArgs) Handles metasearchbutton.Click

    ' Requires a search type first and the same version gate as the chart.
    If metasearchcombo.SelectedIndex = -1 Then metasearchcombo.Focus() : Return

    If Not galvefen.maincontext.systemversion.Check(25, 3, 1) Then
      galvefen.MessageBox(Me, galvefen.GetText("common", 106), MsgBoxStyle.Information, galvefen.msgboxtitle)
      Return
    End If

    Dim sourceorelementdata As String = ""
    Dim sourceuserdata As String = ""
    Dim deviceorobjectdata As String = ""

    'source/element data
    Dim selectedrows = metadevicegridhelper.GetAllSelectedRows()
    ' Below context 2, the sources come from searchcontrol. A metadataid of 2 prefixes "M" to the
    ' comma list, and -1 means no valid condition. In context 2, the element ids come from the
    ' selected list entries.
    If metasearchcontext < 2 Then
      Dim sources As New List(Of Long)
      Dim metadataid = searchcontrol.GetSearchCondition(sources, sourceuserdata)
      If metadataid = -1 Then
        galvefen.MessageBox(Me, galvefen.GetText(Name, 65), MsgBoxStyle.Exclamation, galvefen.msgboxtitle)
        Return
      End If
      sourceorelementdata = If(metadataid = 2, "M", "") + StringHelper.FromList(sources, ","c)
    Else
      If selectedrows.Length = 0 Then
        galvefen.MessageBox(Me, galvefen.GetText(Name, 501), MsgBoxStyle.Exclamation, galvefen.msgboxtitle)
        Return
      End If
      For index = 0 To metaelementlistbox.SelectedIndices.Count - 1
        If index > 0 Then sourceorelementdata += ","
        sourceorelementdata += Converter.ToString(galvefen.ParseIDI( _
                                          metaelementlistbox.Items(metaelementlistbox.SelectedIndices(index))))
      Next
    End If

    'device or object data
    For index = 0 To selectedrows.Length - 1
      If index > 0 Then deviceorobjectdata += ","
      deviceorobjectdata += Converter.ToString(selectedrows(index).id)
    Next
    ' The "O" prefix marks object context. For example, selected rows 3 and 7 give "O3,7", and
    ' device context gives "3,7".
    If metasearchcontext = 2 Then deviceorobjectdata = "O" + deviceorobjectdata

    Dim fda As DateTime = fromdateedit.DateTime
    Dim tda As DateTime = todateedit.DateTime
    Dim fti As DevExpress.XtraEditors.TimeEdit = fromtimeedit
    Dim tti As DevExpress.XtraEditors.TimeEdit = totimeedit
    Dim fDateTime = fda.AddHours(fti.Time.Hour())
    fDateTime = fDateTime.AddMinutes(fti.Time.Minute())
    Dim fTimestamp = fDateTime.AddSeconds(fti.Time.Second())
    Dim tDateTime = tda.AddHours(tti.Time.Hour())
    tDateTime = tDateTime.AddMinutes(tti.Time.Minute())
    Dim tTimestamp = tDateTime.AddSeconds(tti.Time.Second())
    ' The end must be after the start, and spans over 370 days are refused.
    If tTimestamp <= fTimestamp Then todateedit.Focus() : Return
    If tTimestamp.Subtract(fTimestamp).TotalDays > 370 Then
      galvefen.MessageBox(Me, galvefen.GetText(Name, 75), MsgBoxStyle.Information, galvefen.msgboxtitle)
      Return
    End If
    ' Both bounds are sent as UTC file-time ticks, the same unit that the comment timestamps are
    ' read in.
    Dim firsttimestamp = fTimestamp.ToUniversalTime().ToFileTimeUtc()
    Dim lasttimestamp = tTimestamp.ToUniversalTime().ToFileTimeUtc()

    Dim searchstyle = 0 'single picture
    Dim searchcount = METAVIEWERCOUNT
    ' Single-picture mode requests METAVIEWERCOUNT results, while rows mode requests the count
    ' chosen in rowscombo.
    If rowscheck.Checked Then searchstyle = 1 : searchcount = CType(rowscombo.SelectedItem, Integer) 'rows

    ' Previous results and paging state are cleared before sending, so nothing stale stays on
    ' screen if the send fails.
    resetselection()
    hidevideopositions()
    metalisttable.Clear()
    noresultlabel.Visible = False
    metapreviousbutton.Enabled = False
    metanextbutton.Enabled = False
    searchtotallist.Clear()
    searchresultcount = 0

    ' Every search sends a new id. The counter advances even when the send fails.
    metasearchid += 1
    ' A metaservercontext of -1 routes the command to the admin commander, otherwise to that
    ' server's commander. The two failures show different messages, and on failure the meta* and
    ' chart* fields keep the previous search's values.
    If metaservercontext = -1 Then
      If Not galvefen.maincontext.admincommander.SendCommand(New String() {"metadata", "search", _
        Converter.ToString(metasearchid), deviceorobjectdata, sourceorelementdata, sourceuserdata, _
        Converter.ToString(firsttimestamp), Converter.ToString(lasttimestamp), _
        Converter.ToString(searchcount), "0"}, 0, 0, False, 0, Nothing) _
        Then
        galvefen.MessageBox(Me, galvefen.GetText("common", 1), MsgBoxStyle.Critical, galvefen.msgboxtitle)
        Return
      End If
    Else
      If Not galvefen.maincontext.servercommanders(metaservercontext).SendCommand(New String() {"metadata", _
        "search", Converter.ToString(metasearchid), deviceorobjectdata, sourceorelementdata, _
        sourceuserdata, Converter.ToString(firsttimestamp), Converter.ToString(lasttimestamp), _
        Converter.ToString(searchcount), "0"}, 0, 0, False, 0, Nothing) _
        Then
        galvefen.MessageBox(Me, galvefen.GetText("common", 2), MsgBoxStyle.Critical, galvefen.msgboxtitle)
        Return
      End If
    End If

    ' The parameters are stored only after a successful send, with the paging offsets reset to 0.
    ' The search controls stay disabled and the loading image shown while metasearchrunning is
    ' True.
    metadeviceorobjectdata = deviceorobjectdata
    metasourceorelementdata = sourceorelementdata
    metasourceuserdata = sourceuserdata
    metafirsttimestamp = firsttimestamp
    metalasttimestamp = lasttimestamp
    metasearchstyle = searchstyle
    metasearchcount = searchcount
    metasearchpageoffset = 0
    metasearchtimestamp = 0
    metasearchdataoffset = 0
    metasearchrunning = True
    metaloadingimage.Visible = True
    metasearchbutton.Enabled = False
    metasearchcombo.Enabled = False
    metasearchstylepanel.Enabled = False

    ' Lets chartbutton_Click reopen the chart with this search's filters. chartexternal is True
    ' only in object context.
    chartset = True
    chartexternal = metasearchcontext = 2
    chartservercontext = metaservercontext
    chartdeviceorobjectdata = deviceorobjectdata
    chartsourceorelementdata = sourceorelementdata
    chartsourceuserdata = sourceuserdata

  End Sub

End Class
