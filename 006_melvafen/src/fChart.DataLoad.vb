' Loads metadata records from a server export page by page, counts them per local hour, per device
' and per source, and then builds the chart from those counts. Setup stores the query and the date
' range, and the Shown handler calls startdataload, which clears the stores and sends the first
' export command. Each server reply arrives in MetaDataExportCallback, which runs taskwork on a
' background task and then aftertask on the caller's synchronization context. aftertask either
' asks for the next page or unlocks the controls and draws the chart. The paging position lives in
' the shared export timestamp and offset fields.
Imports System.Threading
Imports DevExpress.XtraCharts
Imports telnotro.commonnames
Imports System.Threading.Tasks
Imports DevExpress.Charts.Native
Imports DevExpress.XtraCharts.Native

Partial Public Class fChart
    Inherits telmevia.fSkin

    ''' <summary>
    ''' Clears metadataflag so that the Shown handler starts no load, and keeps the dates only to
    ''' fill the date and time editors in fChart_Load.
    ''' </summary>
    Public Sub Setup(ByVal firstdate As DateTime, ByVal lastdate As DateTime)
        metadataflag = False
        initialfirstdate = firstdate
        initiallastdate = lastdate
    End Sub

    Public Sub Setup(ByVal external As Boolean, ByVal servercontext As Short, ByVal deviceorobjectdata As String, ByVal sourceorelementdata As String, ByVal sourceuserdata As String, ByVal firstdate As DateTime, ByVal lastdate As DateTime)

        metadataflag = True

        metaexternal = external
        metaservercontext = servercontext
        metadeviceorobjectdata = deviceorobjectdata
        metasourceorelementdata = sourceorelementdata
        ' Source or element data starting with "M" makes taskwork replace each server number with
        ' a small id taken from the device's source text.
        metausemap = sourceorelementdata.StartsWith("M")
        metasourceuserdata = sourceuserdata

        'LIMIT VERY WIDE INCOMING DATE RANGES
        If lastdate <= firstdate Then
            ' An empty or reversed range becomes one month from the first date, so the start of 10
            ' Jan with an end of 5 Jan gives an end of 10 Feb.
            lastdate = firstdate.AddMonths(1)
        End If
        ' Ranges over 95 days are cut to three months, so 1 Jan to 1 Jun (151 days) becomes 1 Jan
        ' to 1 Apr. This runs after the fix above, which a one-month default never trips.
        If lastdate.Subtract(firstdate).TotalDays > 95 Then
            lastdate = firstdate.AddMonths(3)
        End If

        initialfirstdate = firstdate
        initiallastdate = lastdate

    End Sub

    Public Sub MetaDataExportCallback(ByVal servercontext As Short, ByVal searchid As Long, ByVal exportdata As String)
        ' Replies are handled only while an export is running and only when their search id is not
        ' older than the current one. startdataload bumps that id, so late replies from a replaced
        ' load are dropped.
        If exportrunning AndAlso searchid >= exportmetasearchid Then
            Dim scheduler As TaskScheduler = TaskScheduler.FromCurrentSynchronizationContext()
            exporttask = Task.Factory.StartNew(Sub() taskwork(servercontext, exportdata)).ContinueWith(AddressOf aftertask, scheduler)
        End If
    End Sub

    Public Sub ReportsCallback(ByVal action As String)
        refreshprofiles()
        managedialog?.ReportsCallback(action)
    End Sub

    Private Sub taskwork(ByVal servercontext As Short, ByVal exportdata As String)

        Dim metalines(0) As String
        ' SafeSplit with 1 seems to keep a leading element that the loop skips by reading
        ' metaindex + 1, so UBound gives the record count. "-1" leaves a single empty element, so
        ' the loop runs zero times and exportdatacount becomes 0.
        If exportdata <> "-1" Then metalines = atscomm.StringHelper.SafeSplit(1, exportdata)
        Dim metalimit As Integer = UBound(metalines)

        Dim lastcontext As Short = -1
        Dim lastdevices As Dictionary(Of Short, String) = Nothing
        Dim currentstore As SortedDictionary(Of Integer, SortedDictionary(Of SourceInteger, Integer)) = Nothing
        Dim currentsourceset As SortedDictionary(Of SourceInteger, Integer) = Nothing
        Dim currentsource As SourceInteger

        Dim dynamicexpression As New atscommon.DynamicExpression

        For metaindex As Integer = 0 To metalimit - 1

            Dim fields() = atscomm.StringHelper.SafeSplit(0, metalines(metaindex + 1))
            Dim fcontext As Short = servercontext
            ' With no fixed context, each record carries its context one-based in field 0.
            If servercontext = -1 Then fcontext = atscomm.Converter.ToShort(fields(0), True) - 1

            If fcontext > -1 AndAlso fcontext <> lastcontext Then
                'MARKER - need to ensure the device list is recached when changing contexts from metadata source calls
                lastcontext = fcontext
                Try
                    ' The device list is cached on the UI thread through Invoke. If that fails or
                    ' yields Nothing, the rest of the page is abandoned.
                    Invoke(Sub()
                               cacheeffectivedevices(lastcontext)
                               lastdevices = effectivedevicelist
                           End Sub)
                Catch ex As Exception
                End Try
                If lastdevices Is Nothing Then Exit Sub
            End If

            Dim fserver As Integer = atscomm.Converter.ToInteger(fields(1), True)
            Dim fdevice As Integer = atscomm.Converter.ToInteger(fields(2), True)
            Dim fsource As String = fields(3)
            Dim ftime As Long = atscomm.Converter.ToLong(fields(4), True)
            Dim fspare As Long = atscomm.Converter.ToLong(fields(5), True)

            'MARKER - this entire may be redundant
            If metausemap Then
                ' Packs the context from bit 24 up, the device shifted by 8 and the server in the
                ' low bits. Context 2, device 5 and server 3 give 33554432 + 1280 + 3 = 33555715.
                Dim key As Long = (CLng(fcontext) << 24) Or (fdevice << 8) Or fserver
                Dim textdevicemapid As Integer
                If Not charttextdevicemap.TryGetValue(key, textdevicemapid) Then
                    Dim devicetext = atsobservercommon.ats.GetDeviceSourceText(atsobservercommon.ats.maincontext, fcontext, fdevice, fserver, "", False)
                    ' Different keys that produce the same device text share one id. Ids start at
                    ' 1 because startdataload resets charttextid to 0.
                    If Not charttextsourcemap.TryGetValue(devicetext, textdevicemapid) Then
                        charttextid += 1
                        textdevicemapid = charttextid
                        charttextsourcemap.Add(devicetext, textdevicemapid)
                        charttextsourcelist.Add(devicetext)
                    End If
                    charttextdevicemap.Add(key, textdevicemapid)
                End If
                fserver = textdevicemapid
            End If

            ' Each record moves the next request's start time to its own timestamp. The offset
            ' counts the records already received at the newest timestamp, so times 100, 200, 200
            ' leave timestamp 200 and offset 2.
            exportmetafirsttimestamp = ftime
            exportmetadataoffset += 1
            If exportmetafirsttimestamp > exportmetatimestamp Then
                exportmetatimestamp = exportmetafirsttimestamp
                exportmetadataoffset = 1
            End If

            ' A record is kept when its context is -1, when the cached device list is empty, or
            ' when its device is in that list.
            If fcontext = -1 OrElse lastdevices.Count = 0 OrElse lastdevices.ContainsKey(fdevice) Then

                ' ftime is a UTC FILETIME. It is bucketed by the local hour.
                Dim utctime As DateTime = DateTime.FromFileTimeUtc(ftime)
                Dim localtime As DateTime = utctime.ToLocalTime
                Dim timekey As Integer = gettimekey(localtime)
                ' Context + 1 goes in the upper 16 bits, so context 0 and device 7 give 65543, and
                ' context -1 leaves just the device number.
                Dim devicekey As Integer = ((fcontext + 1) << 16) Or fdevice

                ' With no metadata key, sources are told apart by server or mapped text id.
                ' Otherwise they are told apart by that key's value parsed from the source
                ' expression.
                If metadatakey = "" Then
                    currentsource = New SourceInteger(fserver)
                Else
                    dynamicexpression.Reset()
                    dynamicexpression.Parse(fsource, True, False, True)
                    Dim exprvalue As String = dynamicexpression.GetValueForKey(metadatakey)
                    If exprvalue Is Nothing Then exprvalue = ""
                    Dim valuekey As Boolean = chartpredatastore.ContainsKey(exprvalue)
                    ' Once more than 1000 distinct values exist, any further new value is counted
                    ' under OTHER.
                    If Not valuekey AndAlso chartpredatastore.Count > 1000 Then
                        exprvalue = OTHER
                        valuekey = chartpredatastore.ContainsKey(exprvalue)
                    End If
                    If Not valuekey Then chartpredatastore.Add(exprvalue, 0)
                    chartpredatastore(exprvalue) += 1
                    currentsource = New SourceInteger(fserver, exprvalue)
                End If

                If Not chartdatastore.TryGetValue(timekey, currentstore) Then
                    currentstore = New SortedDictionary(Of Integer, SortedDictionary(Of SourceInteger, Integer))
                    chartdatastore.Add(timekey, currentstore)
                End If

                If Not currentstore.TryGetValue(devicekey, currentsourceset) Then
                    currentsourceset = New SortedDictionary(Of SourceInteger, Integer)
                    currentstore.Add(devicekey, currentsourceset)
                End If

                ' The count for each hour, device and source starts at 0 when absent and then goes
                ' up by one per record.
                Dim datacount As Integer = 0
                currentsourceset.TryGetValue(currentsource, datacount)
                datacount += 1
                currentsourceset(currentsource) = datacount

                ' These two stores only record which devices and sources were seen, and the values
                ' written are placeholders.
                chartdevicestore(devicekey) = 0
                chartsourcestore(currentsource) = ""

                ' Keeps at most four raw source strings.
                If metadatalist.Count < 4 Then metadatalist.Add(fsource)

            End If

        Next

        ' aftertask reads this to decide whether another page is needed.
        exportdatacount = metalimit

    End Sub

    ''' <summary>
    ''' A full page of 1000 records means more may remain, so the next command is sent from the
    ''' updated timestamp and offset. A shorter page ends the load and hands the counts to
    ''' createchart.
    ''' </summary>
    Private Sub aftertask(ByVal task As Task)
        'TRACK When Next Export Should Be Called - Next Lines Break During Unload
        If IsHandleCreated Then
            If exportdatacount >= 1000 Then
                sendnextmetadataexportcommand()
            Else
                atsobservercommon.ats.LockControls(False, chartcontrols)
                exportrunning = False
                If metadatakey <> "" Then
                    collapsedatamaps()
                End If
                preloadcommonnames()
                loadingimage.Visible = False
                createchart()
            End If
        End If
    End Sub

    Private Sub fChart_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        resettimer.Enabled = False
    End Sub

    Private Sub fChart_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' These are the controls locked while an export runs and unlocked in aftertask.
        chartcontrols = New Control() {dividecombo, typecombo, axiscombo, schemecombo, indexcombo, relativecheckbox, pointscheckbox, separatecheckbox, totalcheckbox, checkbox3D, datacheckbox, profilecombo}

        atsobservercommon.ats.LoadTexts(Me)

        nodatatext.Text = "NO DATA"
        ' Sizes the form to 90% of its owner and centres it, so an owner 1000 wide at left 100
        ' gives width 900 and left 150.
        Height = CInt(0.9F * Owner.Height)
        Width = CInt(0.9F * Owner.Width)
        Left = Owner.Left + (Owner.Width - Width) \ 2
        Top = Owner.Top + (Owner.Height - Height) \ 2

        fromdateedit.DateTime = initialfirstdate.Date
        fromtimeedit.Time = initialfirstdate
        todateedit.DateTime = initiallastdate.Date
        totimeedit.Time = initiallastdate

        dividecombo.SelectedIndex = 1
        typecombo.SelectedIndex = 0
        adaptforcharttype(0)
        axiscombo.SelectedIndex = 0
        schemecombo.SelectedIndex = 0

        isloaded = True

        mainchartcontrol.CrosshairOptions.ArgumentLineColor = Color.SlateBlue
        mainchartcontrol.CrosshairOptions.ValueLineColor = Color.SlateBlue

        Dim legend As Legend = New Legend With {
            .AlignmentHorizontal = LegendAlignmentHorizontal.Center,
            .AlignmentVertical = LegendAlignmentVertical.BottomOutside,
            .Visibility = DevExpress.Utils.DefaultBoolean.False
        }

        legend.Border.Visibility = DevExpress.Utils.DefaultBoolean.False
        ' The legend is hidden but carries this custom item.
        Dim litem As CustomLegendItem = New CustomLegendItem With {
            .MarkerColor = telmevia.Skin.KNOWNCOLORS.SKINFACECHECKCOLOR,
            .Text = atsobservercommon.ats.GetText(Name, 24) & ":"
        }
        legend.CustomItems.Add(litem)

        mainchartcontrol.Legends.Add(legend)

        refreshprofiles()

    End Sub

    Private Sub fChart_Shown(sender As telmevia.fSkin) Handles Me.Shown

        If metadataflag Then
            ' Only the metadata form of Setup starts a load. getchartdates fills the base and
            ' exact chart dates first.
            getchartdates(chartfirstdatebase, chartlastdatebase, chartfirstdateexact, chartlastdateexact)
            startdataload()
        End If

    End Sub

    Private Sub startdataload()

        nodatatext.Visible = False
        mainchartcontrol.Visible = False
        loadingimage.Visible = True
        Refresh()

        ' All stores and text maps are emptied so that counts and mapped ids from an earlier load
        ' cannot mix into this one.
        chartdatastore.Clear()
        chartdevicestore.Clear()
        chartsourcestore.Clear()
        chartpredatastore.Clear()

        charttextdevicemap.Clear()
        charttextsourcemap.Clear()
        charttextsourcelist.Clear()
        charttextid = 0

        'MARKER - previously this was rebuild from devicelist, is this safe now
        metadatalist.Clear()

        exportmetasearchid += 1
        ' Both limits go to the server as UTC FILETIME values.
        exportmetafirsttimestamp = chartfirstdateexact.ToUniversalTime.ToFileTimeUtc
        exportmetalasttimestamp = chartlastdateexact.ToUniversalTime.ToFileTimeUtc
        exportmetatimestamp = 0
        exportmetadataoffset = 0
        exportrunning = True

        ' Controls are locked only when the first command was actually sent.
        If sendnextmetadataexportcommand() Then atsobservercommon.ats.LockControls(True, chartcontrols)

    End Sub

    Private Sub fChart_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged

        ' Centres the loading image over the chart and the no-data text over the image.
        loadingimage.Left = mainchartcontrol.Left + CInt((mainchartcontrol.Width - loadingimage.Width) / 2)
        loadingimage.Top = mainchartcontrol.Top + CInt((mainchartcontrol.Height - loadingimage.Height) / 2)

        nodatatext.Left = loadingimage.Left + loadingimage.Width \ 2 - nodatatext.Width \ 2
        nodatatext.Top = loadingimage.Top + loadingimage.Height \ 2 - nodatatext.Height \ 2

    End Sub

    Private Function sendnextmetadataexportcommand() As Boolean

        ' The fields are the search id, the three filters, the time window, a page size of 1000,
        ' the offset within the start timestamp, and "1".
        Dim command As String() = New String() {"metadata", "export", atscomm.Converter.ToString(exportmetasearchid), metadeviceorobjectdata, metasourceorelementdata, metasourceuserdata, atscomm.Converter.ToString(exportmetafirsttimestamp), atscomm.Converter.ToString(exportmetalasttimestamp), atscomm.Converter.ToString(1000), atscomm.Converter.ToString(exportmetadataoffset), "1"}

        ' Context -1 sends through the admin commander and any other context through that server's
        ' commander. On failure the user is told, and the False return leaves the controls
        ' unlocked.
        If metaservercontext = -1 Then
            If Not atsobservercommon.ats.maincontext.admincommander.SendCommand(command) Then
                loadingimage.Visible = False
                atsobservercommon.ats.MessageBox(Me, atsobservercommon.ats.GetText("common", 1), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, atsobservercommon.ats.msgboxtitle)
                Return False
            End If
        Else
            If Not atsobservercommon.ats.maincontext.servercommanders(metaservercontext).SendCommand(command) Then
                loadingimage.Visible = False
                atsobservercommon.ats.MessageBox(Me, atsobservercommon.ats.GetText("common", 2), MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, atsobservercommon.ats.msgboxtitle)
                Return False
            End If
        End If

        Return True

    End Function

    Private Function gettimekey(ByVal input As DateTime) As Integer
        ' Packs the local hour as year, month, day and hour digits, so month 3, day 7 and hour 14
        ' end the key in 030714.
        Return input.Year * 1000000 + input.Month * 10000 + input.Day * 100 + input.Hour
    End Function

    Private Function parsetimekey(ByVal input As Integer) As DateTime

        ' Undoes gettimekey by integer division. Minutes and seconds come back as zero.
        Dim y As Integer = input \ 1000000
        input -= y * 1000000
        Dim m As Integer = input \ 10000
        input -= m * 10000
        Dim d As Integer = input \ 100
        input -= d * 100
        Dim h As Integer = input
        Return New DateTime(y, m, d, h, 0, 0)

    End Function

    Private Sub createchart()

        ' Copies the current selections into the chart settings that recreatedatapoints reads.
        chartperiod = dividecombo.SelectedIndex
        charttype = typecombo.SelectedIndex
        chartxaxis = axiscombo.SelectedIndex
        chartcolorscheme = schemecombo.SelectedIndex
        chartcolorindex = indexcombo.SelectedIndex
        chartrelative = relativecheckbox.Checked
        chartshowdatapoints = pointscheckbox.Checked
        chartseparatepoints = separatecheckbox.Checked
        chartshow3D = checkbox3D.Checked

        recreatedatapoints()

    End Sub

End Class
