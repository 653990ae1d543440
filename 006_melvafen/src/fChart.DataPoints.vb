' Rebuilds every series on the main chart from counts fetched through getsourcelist and
' getdevicelist, picking one of several layouts from charttype, chartseparatepoints, chartxaxis
' and chartperiod. Device keys come from chartdevicestore and source keys from chartsourcestore.
' Counts are fetched first into per-hour, per-day or per-device arrays and then read back while
' series are built, so each bucket is fetched once rather than once per series. Series whose
' counts are all zero are dropped. The grand total of all kept points is then written into the
' first legend custom item, axis label formats are set for the 2D or 3D diagram, and a no-data
' notice appears when the total is zero.
Imports DevExpress.XtraCharts
Imports atsobservercommon
Imports atscomm

Partial Public Class fChart
    Inherits telmevia.fSkin

    ''' <summary>
    ''' Reads only form fields (date range, stores, flags, palette), so those must be set before the
    ''' call. New series collect in tempseriesstorage and reach the chart in one AddRange after the
    ''' Clear. In the per-day branches, a chartlastdatebase earlier than chartfirstdatebase gives a
    ''' negative numdays and an invalid array size.
    ''' </summary>
    Private Sub recreatedatapoints()

        mainchartcontrol.Series.Clear()

        Dim tempseries As Series

        Dim counter As Integer
        Dim tempseriesstorage As New List(Of Series)

        Dim tempsourcelist As SortedList(Of SourceInteger, Integer)
        Dim tempdevicelist As SortedList(Of Integer, Integer)
        Dim isemptyseries As Boolean

        Dim tempseriesname As String = Nothing
        Dim tempseriesname2 As String = Nothing

        Dim token As Integer
        Dim numdays As Integer

        Dim tempsourcetext As String
        Dim rundevice As Short
        Dim runsource As Short
        Dim rununit As Integer
        Dim rundevicetext As String = ""
        Dim rununittext As String = ""

        ' One view type applies to every series built below, so all series share the same chart
        ' kind.
        Dim charttypeview As ViewType = getchartviewtype()

        ' chartcolorscheme indexes the chartcolorschemes name table, and chartcolorindex picks the
        ' base colour within that palette.
        mainchartcontrol.PaletteName = chartcolorschemes(chartcolorscheme)
        mainchartcontrol.PaletteBaseColorNumber = chartcolorindex

        Dim totaldatapoints As Integer

        ' Type 0 adds a point for every category, zeros included, so all series share the same
        ' hours or days. Any other type adds only positive counts and labels each point with its
        ' argument text.
        If charttype = 0 Then

            If chartseparatepoints Then

                ' With exactly one device, every kept series gets its own stack group index below.
                ' With several devices, all series of one device share a group.
                Dim singleseries As Boolean = (chartdevicestore.Count = 1)

                If chartxaxis = 0 Then

                    If chartperiod = 0 Then

                        ' Twenty-four slots, one per hour. Each maps a device key to that hour's
                        ' per-source counts across the whole date range, so the series loop below
                        ' only looks values up.
                        Dim temphourlist(23) As SortedList(Of Integer, SortedList(Of SourceInteger, Integer))

                        Dim rundatahour As Integer

                        For rundatahour = 0 To 23

                            temphourlist(rundatahour) = New SortedList(Of Integer, SortedList(Of SourceInteger, Integer))

                            For Each tempdevice As KeyValuePair(Of Integer, Integer) In chartdevicestore

                                ' The fourth argument selects the hour (0 to 23). Elsewhere -1 is
                                ' passed when no single hour is wanted.
                                tempsourcelist = getsourcelist(chartfirstdatebase, chartlastdatebase, tempdevice.Key, rundatahour)
                                temphourlist(rundatahour)(tempdevice.Key) = tempsourcelist

                            Next

                        Next

                        ' Stack group counter, advanced once per device after its sources (see the
                        ' note on singleseries).
                        Dim rundeviceindex As Integer

                        For Each tempdevice As KeyValuePair(Of Integer, Integer) In chartdevicestore

                            If metaexternal = False Then
                                ' Internal keys pack device+1 in the high 16 bits and the source
                                ' in the low 16 bits. For example, key 196613 (3 << 16 | 5) gives
                                ' rundevice 2 and runsource 5.
                                rundevice = CShort((tempdevice.Key >> 16) - 1)
                                runsource = CShort(tempdevice.Key And 65535)
                                rundevicetext = Converter.ToString(runsource) & " - " & galvefen.GetDeviceName(galvefen.maincontext, rundevice, runsource)
                            Else
                                ' External keys use only the low 16 bits, as a unit number. The
                                ' high bits are ignored.
                                rununit = tempdevice.Key And 65535
                                rununittext = Converter.ToString(rununit) & " - " & galvefen.GetObjectName(galvefen.maincontext, rununit)
                            End If

                            For Each tempsource As KeyValuePair(Of SourceInteger, String) In chartsourcestore
                                Dim tempid As SourceInteger = tempsource.Key

                                If metaexternal = False Then
                                    If Not metausemap Then
                                        tempsourcetext = galvefen.GetDeviceSourceText(galvefen.maincontext, rundevice, runsource, tempid.basesource, "", False)
                                    Else
                                        ' charttextsourcelist is read with basesource minus one,
                                        ' so basesource 1 maps to element 0.
                                        tempsourcetext = charttextsourcelist(tempid.basesource - 1)
                                    End If
                                    ' Series name is the source text, then " - basedata" when the
                                    ' id expands, then the device text in parentheses, e.g. "Text
                                    ' - 4 (5 - Name)".
                                    tempsourcetext = tempsourcetext & If(tempid.expands, " - " & tempid.basedata, "") & " (" & rundevicetext & ")"
                                Else
                                    tempsourcetext = galvefen.GetElementName(galvefen.maincontext, rununit, tempid.basesource, True, 0) & " (" & rununittext & ")"
                                End If

                                tempseries = New Series(tempsourcetext, charttypeview)
                                ' Qualitative scale keeps hour numbers as ordered categories in
                                ' insertion order instead of a numeric axis.
                                tempseries.ArgumentScaleType = ScaleType.Qualitative

                                tempseries.LabelsVisibility = If(chartshowdatapoints, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)

                                With tempseries
                                    ' In relative mode, labels show the point's percentage with up
                                    ' to two decimals. Otherwise the empty pattern leaves the
                                    ' default label text.
                                    .Label.TextPattern = If(chartrelative, "{VP:0.##%}", "")
                                End With

                                ' Passes the running index so setstackedgroup can place this
                                ' series in its stack group for the given view type.
                                setstackedgroup(tempseries.View, charttypeview, rundeviceindex)

                                isemptyseries = True

                                For rundatahour = 0 To 23

                                    tempsourcelist = temphourlist(rundatahour)(tempdevice.Key)

                                    ' TryGetValue resets token to 0 when the source has no entry
                                    ' for that hour, so a value from the previous iteration never
                                    ' carries over.
                                    tempsourcelist.TryGetValue(tempsource.Key, token)

                                    ' Zero counts are still added, which keeps all 24 hour
                                    ' categories in every series.
                                    tempseries.Points.Add(New SeriesPoint(rundatahour, {token}))

                                    If token > 0 Then isemptyseries = False

                                Next

                                ' A series is kept only if at least one hour had a positive count.
                                ' Dropped series do not advance the group index.
                                If Not isemptyseries Then
                                    tempseriesstorage.Add(tempseries)
                                    If singleseries Then rundeviceindex += 1
                                End If

                            Next

                            ' Advances once per device whether or not any of its series were kept,
                            ' so each device keeps a distinct group.
                            rundeviceindex += 1

                        Next

                    Else

                        Dim differencedays As TimeSpan = chartlastdatebase.Subtract(chartfirstdatebase)
                        ' CInt rounds the span to whole days. First 1 March 00:00 to last 4 March
                        ' 00:00 gives 3 days, covering 1, 2 and 3 March. Equal dates give 0, and
                        ' the loops below then add nothing.
                        numdays = CInt(differencedays.TotalDays)

                        Dim tempdaylist(numdays - 1) As SortedList(Of Integer, SortedList(Of SourceInteger, Integer))

                        Dim rundatadate As Date = chartfirstdatebase
                        Dim rundateindex As Integer

                        For rundateindex = 0 To numdays - 1

                            tempdaylist(rundateindex) = New SortedList(Of Integer, SortedList(Of SourceInteger, Integer))

                            For Each tempdevice As KeyValuePair(Of Integer, Integer) In chartdevicestore

                                ' Each day is queried as a one-day window starting at rundatadate,
                                ' with -1 in place of an hour.
                                tempsourcelist = getsourcelist(rundatadate, rundatadate.AddDays(1), tempdevice.Key, -1)
                                tempdaylist(rundateindex)(tempdevice.Key) = tempsourcelist

                            Next

                            rundatadate = rundatadate.AddDays(1)

                        Next

                        Dim rundeviceindex As Integer

                        For Each tempdevice As KeyValuePair(Of Integer, Integer) In chartdevicestore

                            If metaexternal = False Then
                                rundevice = CShort((tempdevice.Key >> 16) - 1)
                                runsource = CShort(tempdevice.Key And 65535)
                                rundevicetext = Converter.ToString(runsource) & " - " & galvefen.GetDeviceName(galvefen.maincontext, rundevice, runsource)
                            Else
                                rununit = tempdevice.Key And 65535
                                rununittext = Converter.ToString(rununit) & " - " & galvefen.GetObjectName(galvefen.maincontext, rununit)
                            End If

                            For Each tempsource As KeyValuePair(Of SourceInteger, String) In chartsourcestore
                                Dim tempid As SourceInteger = tempsource.Key

                                If metaexternal = False Then
                                    If Not metausemap Then
                                        tempsourcetext = galvefen.GetDeviceSourceText(galvefen.maincontext, rundevice, runsource, tempid.basesource, "", False)
                                    Else
                                        tempsourcetext = charttextsourcelist(tempid.basesource - 1)
                                    End If
                                    tempsourcetext = tempsourcetext & If(tempid.expands, " - " & tempid.basedata, "") & " (" & rundevicetext & ")"
                                Else
                                    tempsourcetext = galvefen.GetElementName(galvefen.maincontext, rununit, tempid.basesource, True, 0) & " (" & rununittext & ")"
                                End If

                                tempseries = New Series(tempsourcetext, charttypeview)
                                tempseries.ArgumentScaleType = ScaleType.Qualitative

                                tempseries.LabelsVisibility = If(chartshowdatapoints, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)

                                With tempseries
                                    .Label.TextPattern = If(chartrelative, "{VP:0.##%}", "")
                                End With

                                setstackedgroup(tempseries.View, charttypeview, rundeviceindex)

                                isemptyseries = True

                                ' Rewinds the label date for every series, because the previous
                                ' series walked it forward by numdays.
                                rundatadate = chartfirstdatebase

                                For rundateindex = 0 To numdays - 1

                                    tempsourcelist = tempdaylist(rundateindex)(tempdevice.Key)

                                    tempsourcelist.TryGetValue(tempsource.Key, token)

                                    ' Day labels use day.month without padding, so 7 April becomes
                                    ' "7.4". Dates in different years that share a day and month
                                    ' get the same label.
                                    tempseries.Points.Add(New SeriesPoint(rundatadate.ToString("d.M"), {token}))

                                    If token > 0 Then isemptyseries = False

                                    rundatadate = rundatadate.AddDays(1)

                                Next

                                If Not isemptyseries Then
                                    tempseriesstorage.Add(tempseries)
                                    If singleseries Then rundeviceindex += 1
                                End If

                            Next

                            rundeviceindex += 1

                        Next

                    End If

                Else

                    ' Devices become the X categories and each source becomes a series. Listings
                    ' are stored by enumeration position, so devicecounter must walk
                    ' chartdevicestore in the same order when reading them back.
                    Dim tempdevicelistings(chartdevicestore.Count - 1) As SortedList(Of SourceInteger, Integer)

                    Dim devicecounter As Integer

                    For Each tempdevice As KeyValuePair(Of Integer, Integer) In chartdevicestore
                        tempdevicelistings(devicecounter) = getsourcelist(chartfirstdatebase, chartlastdatebase, tempdevice.Key, -1)
                        devicecounter += 1
                    Next

                    Dim runsourceindex As Integer

                    For Each tempsource As KeyValuePair(Of SourceInteger, String) In chartsourcestore

                        ' The series name is the text stored for this source in chartsourcestore.
                        chartsourcestore.TryGetValue(tempsource.Key, tempseriesname)
                        tempseries = New Series(tempseriesname, charttypeview)
                        tempseries.ArgumentScaleType = ScaleType.Qualitative

                        tempseries.LabelsVisibility = If(chartshowdatapoints, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)

                        With tempseries
                            .Label.TextPattern = If(chartrelative, "{VP:0.##%}", "")
                        End With

                        setstackedgroup(tempseries.View, charttypeview, runsourceindex)

                        isemptyseries = True

                        ' Reset per source so the listing index again matches the first device in
                        ' the store.
                        devicecounter = 0

                        For Each tempdevice As KeyValuePair(Of Integer, Integer) In chartdevicestore

                            If metaexternal = False Then
                                rundevice = CShort((tempdevice.Key >> 16) - 1)
                                runsource = CShort(tempdevice.Key And 65535)
                                rundevicetext = Converter.ToString(runsource) & " - " & galvefen.GetDeviceName(galvefen.maincontext, rundevice, runsource)
                                ' Each point's argument is the device text, so points of all
                                ' sources line up on the same device categories.
                                tempseriesname2 = rundevicetext
                            Else
                                rununit = tempdevice.Key And 65535
                                rununittext = Converter.ToString(rununit) & " - " & galvefen.GetObjectName(galvefen.maincontext, rununit)
                                tempseriesname2 = rununittext
                            End If

                            ' A missing source for this device yields 0, and the point is still
                            ' added.
                            tempdevicelistings(devicecounter).TryGetValue(tempsource.Key, token)

                            tempseries.Points.Add(New SeriesPoint(tempseriesname2, {token}))

                            If token > 0 Then isemptyseries = False

                            devicecounter += 1

                        Next

                        If Not isemptyseries Then
                            tempseriesstorage.Add(tempseries)
                            ' The group index grows only for kept series, and only when a single
                            ' device is charted.
                            If singleseries Then runsourceindex += 1
                        End If

                    Next

                End If

            Else

                ' Without separate points, device key 0 is passed instead of a real key, giving
                ' one count list per hour for the combined devices.
                If chartperiod = 0 Then

                    Dim tempsourcelisting(23) As SortedList(Of SourceInteger, Integer)

                    Dim datehour As Integer
                    For datehour = 0 To 23
                        tempsourcelisting(datehour) = getsourcelist(chartfirstdatebase, chartlastdatebase, 0, datehour)
                    Next

                    For Each tempsource As KeyValuePair(Of SourceInteger, String) In chartsourcestore

                        chartsourcestore.TryGetValue(tempsource.Key, tempseriesname)
                        tempseries = New Series(tempseriesname, charttypeview)
                        tempseries.ArgumentScaleType = ScaleType.Qualitative

                        tempseries.LabelsVisibility = If(chartshowdatapoints, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)

                        With tempseries
                            .Label.TextPattern = If(chartrelative, "{VP:0.##%}", "")
                        End With

                        ' Every series goes into group 0 here.
                        setstackedgroup(tempseries.View, charttypeview, 0)

                        isemptyseries = True

                        For datehour = 0 To 23
                            tempsourcelisting(datehour).TryGetValue(tempsource.Key, token)
                            tempseries.Points.Add(New SeriesPoint(datehour, {token}))
                            If token > 0 Then isemptyseries = False
                        Next

                        If Not isemptyseries Then
                            tempseriesstorage.Add(tempseries)
                        End If

                    Next

                Else

                    Dim differencedays As TimeSpan = chartlastdatebase.Subtract(chartfirstdatebase)
                    numdays = CInt(differencedays.TotalDays)

                    Dim tempdaylisting(numdays - 1) As SortedList(Of SourceInteger, Integer)

                    Dim datebase As Date = chartfirstdatebase
                    Dim dayindex As Integer

                    For dayindex = 0 To numdays - 1
                        ' Same one-day windows as the per-device day branch, fetched once per day
                        ' for key 0.
                        tempdaylisting(dayindex) = getsourcelist(datebase, datebase.AddDays(1), 0, -1)
                        datebase = datebase.AddDays(1)
                    Next

                    For Each tempsource As KeyValuePair(Of SourceInteger, String) In chartsourcestore

                        chartsourcestore.TryGetValue(tempsource.Key, tempseriesname)
                        tempseries = New Series(tempseriesname, charttypeview)
                        tempseries.ArgumentScaleType = ScaleType.Qualitative

                        tempseries.LabelsVisibility = If(chartshowdatapoints, DevExpress.Utils.DefaultBoolean.True, DevExpress.Utils.DefaultBoolean.False)

                        With tempseries
                            .Label.TextPattern = If(chartrelative, "{VP:0.##%}", "")
                        End With

                        setstackedgroup(tempseries.View, charttypeview, 0)

                        isemptyseries = True

                        datebase = chartfirstdatebase

                        For dayindex = 0 To numdays - 1
                            tempdaylisting(dayindex).TryGetValue(tempsource.Key, token)
                            ' Day labels follow the same "d.M" format and rewind logic as above.
                            tempseries.Points.Add(New SeriesPoint(datebase.ToString("d.M"), {token}))
                            If token > 0 Then isemptyseries = False
                            datebase = datebase.AddDays(1)
                        Next

                        If Not isemptyseries Then
                            tempseriesstorage.Add(tempseries)
                        End If

                    Next

                End If

            End If

        Else
            ' The non-zero chart type uses argument-labelled points. Only positive counts become
            ' points, so zero categories vanish instead of being drawn.
            If chartseparatepoints Then
                Dim tempdevicecount = chartdevicestore.Count
                Dim tempsourcecount = chartsourcestore.Count

                ' One listing per device, filled in store order over the full range with no hour
                ' filter, and shared by both X-axis layouts below.
                Dim tempdevicelistings(tempdevicecount - 1) As SortedList(Of SourceInteger, Integer)

                Dim devicecounter As Integer

                For Each tempdevice As KeyValuePair(Of Integer, Integer) In chartdevicestore
                    tempdevicelistings(devicecounter) = getsourcelist(chartfirstdatebase, chartlastdatebase, tempdevice.Key, -1)
                    devicecounter += 1
                Next

                If chartxaxis = 0 Then

                    For Each tempsource As KeyValuePair(Of SourceInteger, String) In chartsourcestore

                        chartsourcestore.TryGetValue(tempsource.Key, tempseriesname)
                        tempseries = New Series(tempseriesname, charttypeview)
                        ' Labels are always on here. chartshowdatapoints only decides whether the
                        ' value or percentage follows the argument text.
                        tempseries.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True

                        tempseries.ArgumentScaleType = ScaleType.Qualitative

                        ' The series name is also passed to setseriestitle together with the view
                        ' type.
                        setseriestitle(tempseries.View, charttypeview, tempseriesname)

                        If chartshowdatapoints Then
                            If chartrelative Then
                                ' Relative mode shows the argument plus a two-decimal percentage,
                                ' e.g. "5 - Name, 12.50%". Otherwise it shows the raw count.
                                tempseries.Label.TextPattern = "{A}" & ", " & "{VP:0.00%}"
                            Else
                                tempseries.Label.TextPattern = "{A}" & ", " & "{V}"
                            End If
                        Else
                            tempseries.Label.TextPattern = "{A}"
                        End If

                        ' Legend entries show each point's argument rather than the series name.
                        tempseries.LegendTextPattern = "{A}"

                        isemptyseries = True

                        devicecounter = 0

                        For Each tempdevice As KeyValuePair(Of Integer, Integer) In chartdevicestore

                            If metaexternal = False Then
                                rundevice = CShort((tempdevice.Key >> 16) - 1)
                                runsource = CShort(tempdevice.Key And 65535)
                                rundevicetext = Converter.ToString(runsource) & " - " & galvefen.GetDeviceName(galvefen.maincontext, rundevice, runsource)
                                tempseriesname2 = rundevicetext
                            Else
                                rununit = tempdevice.Key And 65535
                                rununittext = Converter.ToString(rununit) & " - " & galvefen.GetObjectName(galvefen.maincontext, rununit)
                                tempseriesname2 = rununittext
                            End If

                            tempdevicelistings(devicecounter).TryGetValue(tempsource.Key, token)
                            ' Unlike chart type 0, zero counts are skipped, so a device with no
                            ' hits for this source has no point.
                            If token > 0 Then
                                tempseries.Points.Add(New SeriesPoint(tempseriesname2, {token}))
                                isemptyseries = False
                            End If

                            devicecounter += 1

                        Next

                        If Not isemptyseries Then tempseriesstorage.Add(tempseries)

                    Next

                Else

                    ' Sources become the points and each device becomes a series. devicecounter is
                    ' advanced after all sources of a device, matching the listing order built
                    ' above.
                    devicecounter = 0

                    For Each tempdevice As KeyValuePair(Of Integer, Integer) In chartdevicestore

                        If metaexternal = False Then
                            rundevice = CShort((tempdevice.Key >> 16) - 1)
                            runsource = CShort(tempdevice.Key And 65535)
                            rundevicetext = Converter.ToString(runsource) & " - " & galvefen.GetDeviceName(galvefen.maincontext, rundevice, runsource)
                            tempseriesname = rundevicetext
                        Else
                            rununit = tempdevice.Key And 65535
                            rununittext = Converter.ToString(rununit) & " - " & galvefen.GetObjectName(galvefen.maincontext, rununit)
                            tempseriesname = rununittext
                        End If

                        tempseries = New Series(tempseriesname, charttypeview)
                        tempseries.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True

                        tempseries.ArgumentScaleType = ScaleType.Qualitative

                        setseriestitle(tempseries.View, charttypeview, tempseriesname)

                        If chartshowdatapoints Then
                            If chartrelative Then
                                tempseries.Label.TextPattern = "{A}" & ", " & "{VP:0.00%}"
                            Else
                                tempseries.Label.TextPattern = "{A}" & ", " & "{V}"
                            End If
                        Else
                            tempseries.Label.TextPattern = "{A}"
                        End If

                        tempseries.LegendTextPattern = "{A}"

                        isemptyseries = True

                        For Each tempsource As KeyValuePair(Of SourceInteger, String) In chartsourcestore

                            Dim tempid As SourceInteger = tempsource.Key

                            If metaexternal = False Then
                                If Not metausemap Then
                                    tempsourcetext = galvefen.GetDeviceSourceText(galvefen.maincontext, rundevice, runsource, tempid.basesource, "", False)
                                Else
                                    tempsourcetext = charttextsourcelist(tempid.basesource - 1)
                                End If
                                ' No device suffix is appended here, because the series itself is
                                ' already named after the device.
                                tempsourcetext = tempsourcetext & If(tempid.expands, " - " & tempid.basedata, "")
                            Else
                                tempsourcetext = galvefen.GetElementName(galvefen.maincontext, rununit, tempid.basesource, True, 0)
                            End If

                            ' All sources of one device read from that device's single listing.
                            tempdevicelistings(devicecounter).TryGetValue(tempsource.Key, token)
                            If token > 0 Then
                                tempseries.Points.Add(New SeriesPoint(tempsourcetext, {token}))
                                isemptyseries = False
                            End If

                        Next

                        If Not isemptyseries Then tempseriesstorage.Add(tempseries)

                        ' Incremented after every device, even if its series was dropped, to stay
                        ' aligned with tempdevicelistings.
                        devicecounter += 1

                    Next

                End If

            Else


                If chartxaxis = 0 Then

                    ' getdevicelist returns one count per device key for the whole range. The
                    ' values are used directly as point values below.
                    tempdevicelist = getdevicelist(chartfirstdatebase, chartlastdatebase)

                    ' A single fixed-name series holds one point per device with a positive count.
                    tempseriesname = "allsources"
                    tempseries = New Series(tempseriesname, charttypeview)
                    tempseries.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True

                    tempseries.ArgumentScaleType = ScaleType.Qualitative

                    If chartshowdatapoints Then
                        If chartrelative Then
                            tempseries.Label.TextPattern = "{A}" & ", " & "{VP:0.00%}"
                        Else
                            tempseries.Label.TextPattern = "{A}" & ", " & "{V}"
                        End If
                    Else
                        tempseries.Label.TextPattern = "{A}"
                    End If

                    tempseries.LegendTextPattern = "{A}"

                    isemptyseries = True

                    For Each tempdevice As KeyValuePair(Of Integer, Integer) In tempdevicelist

                        If metaexternal = False Then
                            rundevice = CShort((tempdevice.Key >> 16) - 1)
                            runsource = CShort(tempdevice.Key And 65535)
                            rundevicetext = Converter.ToString(runsource) & " - " & galvefen.GetDeviceName(galvefen.maincontext, rundevice, runsource)
                            tempseriesname2 = rundevicetext
                        Else
                            rununit = tempdevice.Key And 65535
                            rununittext = Converter.ToString(rununit) & " - " & galvefen.GetObjectName(galvefen.maincontext, rununit)
                            tempseriesname2 = rununittext
                        End If

                        ' The count comes straight from the device list, with no per-source
                        ' lookup.
                        token = tempdevice.Value

                        If token > 0 Then
                            tempseries.Points.Add(New SeriesPoint(tempseriesname2, {token}))
                            isemptyseries = False
                        End If

                    Next

                    If Not isemptyseries Then tempseriesstorage.Add(tempseries)

                Else

                    ' Device key 0 with hour -1 gives combined per-source counts over the full
                    ' range for a single series.
                    tempsourcelist = getsourcelist(chartfirstdatebase, chartlastdatebase, 0, -1)

                    tempseriesname = "alldevices"
                    tempseries = New Series(tempseriesname, charttypeview)
                    tempseries.LabelsVisibility = DevExpress.Utils.DefaultBoolean.True

                    tempseries.ArgumentScaleType = ScaleType.Qualitative

                    If chartshowdatapoints Then
                        If chartrelative Then
                            tempseries.Label.TextPattern = "{A}" & ", " & "{VP:0.00%}"
                        Else
                            tempseries.Label.TextPattern = "{A}" & ", " & "{V}"
                        End If
                    Else
                        tempseries.Label.TextPattern = "{A}"
                    End If

                    tempseries.LegendTextPattern = "{A}"

                    isemptyseries = True

                    For Each tempsource As KeyValuePair(Of SourceInteger, Integer) In tempsourcelist

                        ' If a counted source is missing from chartsourcestore, TryGetValue sets
                        ' the argument text to Nothing.
                        chartsourcestore.TryGetValue(tempsource.Key, tempseriesname2)

                        token = tempsource.Value

                        If token > 0 Then
                            tempseries.Points.Add(New SeriesPoint(tempseriesname2, {token}))
                            isemptyseries = False
                        End If

                    Next

                    If Not isemptyseries Then tempseriesstorage.Add(tempseries)

                End If

            End If

        End If


        ' calculate total and write to legend

        For counter = 0 To tempseriesstorage.Count - 1
            ' Adds the first value of every point in every kept series. For example, points 3, 0
            ' and 4 in one series and 5 in another give 12. Dropped series add nothing.
            For Each sample As SeriesPoint In tempseriesstorage(counter).Points
                totaldatapoints += CInt(sample.Values(0))
            Next
        Next

        ' The chart stays hidden while series are added and the diagram is adjusted, and is shown
        ' again after the settings updates.
        mainchartcontrol.Visible = False
        mainchartcontrol.Series.AddRange(tempseriesstorage.ToArray)

        If Not chartshow3D Then
            ' The diagram is checked only after AddRange. TryCast yields Nothing when the diagram
            ' is not an XYDiagram, and the axis settings are then skipped.
            Dim tempdiagram As XYDiagram = TryCast(mainchartcontrol.Diagram, XYDiagram)

            If tempdiagram IsNot Nothing Then
                tempdiagram.AxisX.Tickmarks.MinorVisible = False
                ' Relative mode formats the Y axis as whole percentages. Otherwise the empty
                ' pattern keeps the default labels.
                tempdiagram.AxisY.Label.TextPattern = If(chartrelative, "{V:0%}", "")
            End If
        Else
            Dim tempdiagram As XYDiagram3D = TryCast(mainchartcontrol.Diagram, XYDiagram3D)

            If tempdiagram IsNot Nothing Then
                ' The 3D diagram hides minor grid lines instead of minor tickmarks.
                tempdiagram.AxisX.GridLines.MinorVisible = False
                tempdiagram.AxisY.Label.TextPattern = If(chartrelative, "{V:0%}", "")
            End If

        End If

        ' Assumes the legend has at least one custom item.
        With mainchartcontrol.Legends(0).CustomItems(0)
            Dim tempstring As String = .Text
            Dim devidx As Integer = tempstring.IndexOf(":"c)
            ' Keeps the text up to and including the first colon and appends the total, so "Total:
            ' 12" becomes "Total: 57". With no colon, IndexOf returns -1 and the text becomes just
            ' " 57".
            .Text = tempstring.Substring(0, devidx + 1) & " " & Converter.ToString(totaldatapoints)
        End With

        ' Runs after the series are attached, so the 2D or 3D settings apply to the new series and
        ' diagram.
        If Not chartshow3D Then update2dsettings() Else update3dsettings()

        ' chartcontrol visible when completing recreate
        mainchartcontrol.Visible = True

        ' In a single-line If, both colon-separated statements depend on the condition, so the
        ' notice is brought forward only when the total is zero.
        If totaldatapoints = 0 Then nodatatext.Visible = True : nodatatext.BringToFront()

        ' Shrinking and restoring the width by one pixel raises two resize changes on the control,
        ' which makes it lay out again with the new series.
        mainchartcontrol.Width -= 1
        mainchartcontrol.Width += 1

    End Sub

End Class
