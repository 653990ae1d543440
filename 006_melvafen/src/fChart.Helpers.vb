Imports DevExpress.XtraCharts

Partial Public Class fChart
    Inherits telmevia.fSkin

    'devices the user may see on the last cached server context, empty when none is restricted
    Private effectivedevicelist As Dictionary(Of Short, String)

    ''' <summary>
    ''' Bars are stacked per stack group (full stacked when relative), other types are pies or
    ''' doughnuts.
    ''' </summary>
    Private Function getchartviewtype() As ViewType
        Select Case charttype
            Case 0
                If chartrelative Then Return If(chartshow3D, ViewType.SideBySideFullStackedBar3D, ViewType.SideBySideFullStackedBar)
                Return If(chartshow3D, ViewType.SideBySideStackedBar3D, ViewType.SideBySideStackedBar)
            Case 1
                Return If(chartshow3D, ViewType.Pie3D, ViewType.Pie)
            Case Else
                Return If(chartshow3D, ViewType.Doughnut3D, ViewType.Doughnut)
        End Select
    End Function

    Private Sub setstackedgroup(ByVal view As SeriesViewBase, ByVal type As ViewType, ByVal index As Integer)
        Select Case type
            Case ViewType.SideBySideStackedBar : CType(view, SideBySideStackedBarSeriesView).StackedGroup = index
            Case ViewType.SideBySideFullStackedBar : CType(view, SideBySideFullStackedBarSeriesView).StackedGroup = index
            Case ViewType.SideBySideStackedBar3D : CType(view, SideBySideStackedBar3DSeriesView).StackedGroup = index
            Case ViewType.SideBySideFullStackedBar3D : CType(view, SideBySideFullStackedBar3DSeriesView).StackedGroup = index
        End Select
    End Sub

    Private Sub setseriestitle(ByVal view As SeriesViewBase, ByVal type As ViewType, ByVal title As String)
        Select Case type
            Case ViewType.Pie, ViewType.Doughnut : CType(view, PieSeriesView).Titles.Add(New SeriesTitle With {.Text = title})
            Case ViewType.Pie3D, ViewType.Doughnut3D : CType(view, Pie3DSeriesView).Titles.Add(New SeriesTitle With {.Text = title})
        End Select
    End Sub

    Private Sub update2dsettings()
        mainchartcontrol.Titles.Clear()
        If charttitle <> "" Then mainchartcontrol.Titles.Add(New ChartTitle With {.Text = charttitle})
    End Sub

    Private Sub update3dsettings()
        update2dsettings()
    End Sub

    ''' <summary>
    ''' Pies have no time axis, so the period applies to bars only.
    ''' </summary>
    Private Sub adaptforcharttype(ByVal type As Integer)
        dividecombo.Enabled = (type = 0)
    End Sub

    ''' <summary>
    ''' The counts per source of the hours from first up to last (exclusive), of one device key
    ''' (0 all devices) and one hour of the day (-1 all hours).
    ''' </summary>
    Private Function getsourcelist(ByVal first As Date, ByVal last As Date, ByVal devicekey As Integer, ByVal hour As Integer) As SortedList(Of SourceInteger, Integer)
        Dim result As New SortedList(Of SourceInteger, Integer)
        Dim firstkey As Integer = gettimekey(first)
        Dim lastkey As Integer = gettimekey(last)
        For Each timestore As KeyValuePair(Of Integer, SortedDictionary(Of Integer, SortedDictionary(Of SourceInteger, Integer))) In chartdatastore
            If timestore.Key < firstkey OrElse timestore.Key >= lastkey Then Continue For
            If hour <> -1 AndAlso timestore.Key Mod 100 <> hour Then Continue For
            For Each devicestore As KeyValuePair(Of Integer, SortedDictionary(Of SourceInteger, Integer)) In timestore.Value
                If devicekey <> 0 AndAlso devicestore.Key <> devicekey Then Continue For
                For Each source As KeyValuePair(Of SourceInteger, Integer) In devicestore.Value
                    Dim count As Integer
                    result.TryGetValue(source.Key, count)
                    result(source.Key) = count + source.Value
                Next
            Next
        Next
        Return result
    End Function

    ''' <summary>
    ''' The counts per device key of all sources from first up to last (exclusive).
    ''' </summary>
    Private Function getdevicelist(ByVal first As Date, ByVal last As Date) As SortedList(Of Integer, Integer)
        Dim result As New SortedList(Of Integer, Integer)
        For Each devicekey As Integer In chartdevicestore.Keys
            result.Add(devicekey, getsourcelist(first, last, devicekey, -1).Values.Sum())
        Next
        Return result
    End Function

    ''' <summary>
    ''' Keeps the MAXSOURCESCHART most frequent values of the data key and counts the others under
    ''' OTHER.
    ''' </summary>
    Private Sub collapsedatamaps()
        If chartpredatastore.Count <= MAXSOURCESCHART Then Exit Sub
        Dim kept As New HashSet(Of String)(chartpredatastore.OrderByDescending(Function(p) p.Value).Take(MAXSOURCESCHART).Select(Function(p) p.Key))
        chartsourcestore.Clear()
        For Each timestore As SortedDictionary(Of Integer, SortedDictionary(Of SourceInteger, Integer)) In chartdatastore.Values
            For Each devicekey As Integer In timestore.Keys.ToList()
                Dim collapsed As New SortedDictionary(Of SourceInteger, Integer)
                For Each source As KeyValuePair(Of SourceInteger, Integer) In timestore(devicekey)
                    Dim key As SourceInteger = If(kept.Contains(source.Key.basedata), source.Key, New SourceInteger(source.Key.basesource, OTHER))
                    Dim count As Integer
                    collapsed.TryGetValue(key, count)
                    collapsed(key) = count + source.Value
                    chartsourcestore(key) = ""
                Next
                timestore(devicekey) = collapsed
            Next
        Next
    End Sub

    ''' <summary>
    ''' Names each source as the devices (or objects) of the chart have it, for the series that
    ''' are not of one device.
    ''' </summary>
    Private Sub preloadcommonnames()
        Dim contextlist As New List(Of Short)
        Dim devicelist As New List(Of Short)
        For Each devicekey As Integer In chartdevicestore.Keys
            contextlist.Add(CShort((devicekey >> 16) - 1))
            devicelist.Add(CShort(devicekey And 65535))
        Next
        For Each source As SourceInteger In chartsourcestore.Keys.ToList()
            Dim name As String = ""
            If metaexternal Then
                For Each unit As Short In devicelist
                    name = galvefen.GetElementName(galvefen.maincontext, unit, source.basesource, True, 0)
                    If name <> "" Then Exit For
                Next
            ElseIf metausemap Then
                name = charttextsourcelist(source.basesource - 1)
            Else
                name = galvefen.GetDeviceSourceText(galvefen.maincontext, contextlist, devicelist, source.basesource)
            End If
            chartsourcestore(source) = name & If(source.expands, " - " & source.basedata, "")
        Next
    End Sub

    Private Sub cacheeffectivedevices(ByVal context As Short)
        effectivedevicelist = New Dictionary(Of Short, String)
        For Each deviceid As Short In galvefen.maincontext.security.GetRestrictionDictionary(context, SecurityCommon.CameraPermissions.cameraplaybackrecord + SecurityCommon.CameraPermissions.cameraplayback + SecurityCommon.CameraPermissions.cameraview).Keys
            effectivedevicelist.Add(deviceid, galvefen.GetDeviceName(galvefen.maincontext, context, deviceid))
        Next
    End Sub

    ''' <summary>
    ''' The profiles the user may load: shared ones, the user's own, all for user 1.
    ''' </summary>
    Private Sub refreshprofiles()
        profileidlist.Clear()
        profilenamelist.Clear()
        profiledescriptionlist.Clear()
        profilecombo.Properties.Items.Clear()
        For Each profile As MainAdministratorDataSet.REPORTPROFILERow In galvefen.maincontext.admindataset.REPORTPROFILE.Select()
            If profile.userinternalid <> 0 AndAlso profile.userinternalid <> galvefen.maincontext.userinternalid2 AndAlso galvefen.maincontext.userid <> 1 Then Continue For
            profileidlist.Add(profile.id)
            profilenamelist.Add(profile.name)
            profiledescriptionlist.Add(profile.description)
            profilecombo.Properties.Items.Add(profile.name)
        Next
    End Sub

    ''' <summary>
    ''' The exact range from the date and time edits, at most CHARTMAXDAYS long, and the whole
    ''' days that hold it.
    ''' </summary>
    Private Sub getchartdates(ByRef firstbase As Date, ByRef lastbase As Date, ByRef firstexact As Date, ByRef lastexact As Date)
        firstexact = fromdateedit.DateTime.Date.Add(fromtimeedit.Time.TimeOfDay)
        lastexact = todateedit.DateTime.Date.Add(totimeedit.Time.TimeOfDay)
        If lastexact > firstexact.AddDays(CHARTMAXDAYS) Then lastexact = firstexact.AddDays(CHARTMAXDAYS)
        firstbase = firstexact.Date
        lastbase = If(lastexact.TimeOfDay = TimeSpan.Zero, lastexact.Date, lastexact.Date.AddDays(1))
    End Sub

End Class
