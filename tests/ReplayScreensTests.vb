Imports System.Threading
Imports System.Windows.Forms
Imports atscommon
Imports atsobservercommon
Imports DevExpress.XtraCharts
Imports NUnit.Framework

''' <summary>
''' Single screens are opened here directly, without the host, and the program's shared state is set
''' up by hand where a screen needs it.
''' </summary>
<TestFixture>
Public Class ReplayScreensTests

    Friend Shared Function find(Of T As Control)(host As Control, name As String) As T
        ' Searches all descendants and casts the first match; no match throws
        ' IndexOutOfRangeException, and a control of another type throws InvalidCastException.
        Return DirectCast(host.Controls.Find(name, True)(0), T)
    End Function

    Friend Shared Sub pumpuntil(done As Func(Of Boolean))
        ' Gives up silently after 10 s, leaving the assertions that follow to report the failure.
        Dim limit As Date = Date.Now.AddSeconds(10)
        While Not done() AndAlso Date.Now < limit
            ' Pumping lets timers, posted calls and layout of the shown forms run on this thread.
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    <Test>
    Public Sub BuilderRowsMakeAFilterThatMatchesTheirMetadata()
        Using builder As New melvafen.fBuilder
            builder.Setup("", True)
            builder.SetColumnList(New List(Of String) From {"plate", "speed"})
            builder.Show()
            Dim rows = {("plate", "*AB?12*"), ("speed", ">50"), ("plate", "ZZ")}
            For n As Integer = 0 To rows.Length - 1
                ' Each further row is added with nextbutton before its combo and box, named by row
                ' index, are filled.
                If n > 0 Then find(Of telmevia.SkinButton)(builder, "nextbutton").PerformClick()
                find(Of Control)(builder, "columncombo" & n).Text = rows(n).Item1
                find(Of Control)(builder, "buildtextbox" & n).Text = rows(n).Item2
            Next
            ' the typed value picks its kind, a repeated column keeps its first row
            Assert.That(find(Of RadioButton)(builder, "wildradio0").Checked And find(Of RadioButton)(builder, "numericradio1").Checked)
            find(Of telmevia.SkinButton)(builder, "confirmbutton").PerformClick()
            ' The third row repeats plate and is dropped, and the kept rows are joined with single
            ' spaces.
            Assert.That(builder.resultfilter, [Is].EqualTo("plate: *AB?12* speed: >50"))
            Dim filter As New DynamicExpression
            filter.Parse(builder.resultfilter, True, True, False)
            ' XAB312 fits *AB?12* and 72 is above 50; each of the next two inputs fails one part.
            Assert.That(filter.Match("plate: XAB312 speed: 72"), [Is].True)
            Assert.That(filter.Match("plate: XAB312 speed: 40"), [Is].False)
            Assert.That(filter.Match("plate: XCD312 speed: 72"), [Is].False)
        End Using
    End Sub

    <Test>
    Public Sub ChartCountsMetadataRecordsPerSourceAndDay()
        ats.textresource("fChart") = New SortedList(Of Integer, String) From {{10, "Hours|Days"}, {11, "Bars|Pie|Doughnut"}, {14, "Default|Office"}}
        ats.maincontext = New MasterAdminContext
        ats.maincontext.servers(0) = New MasterServerContext
        ' Device 3's complex events 1 and 2 give the names that the series are expected to carry,
        ' Line and Zone.
        ats.maincontext.servers(0).serverdataset.COMPLEXEVENT.Rows.Add(3S, 1, "Line")
        ats.maincontext.servers(0).serverdataset.COMPLEXEVENT.Rows.Add(3S, 2, "Zone")
        ' Installed only when missing, so that work posted through SynchronizationContext.Current
        ' lands on this thread, whose loop pumpuntil drives.
        If Not TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        Dim day As New Date(2024, 3, 4, 0, 0, 0, DateTimeKind.Local)
        Using owner As New Form, chart As New melvafen.fChart
            owner.Show()
            chart.Setup(False, 0, "3", "1,2", "", day, day.AddDays(2))
            ' no server takes the first page request: its error is closed
            Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       Dim box = Application.OpenForms.OfType(Of fMessageBox)().FirstOrDefault()
                                       ' Closing the message box and disposing the timer ends the
                                       ' wait below.
                                       If box IsNot Nothing AndAlso box.Visible Then timer.Dispose() : box.Close()
                                   End Sub
            timer.Start()
            chart.Show(owner)
            pumpuntil(Function() Not timer.Enabled)
            ' records: context, source, device, metadata, file time, spare; one day holds 2 + 1, the next 1 + 1
            Dim record = Function(source As Integer, time As Date) String.Join(ChrW(31), "", source, 3, "x", time.ToFileTimeUtc, 0)
            ' Records are split by char 30 and fields by char 31, each list led by an empty entry.
            ' On the first day source 1 has 10:00 and 11:00 and source 2 has 23:00, and on the
            ' next day each has one, so Line counts 2 then 1, Zone 1 and 1, and the legend total
            ' is 5.
            Dim data As String = String.Join(ChrW(30), "", record(1, day.AddHours(10)), record(1, day.AddHours(11)), record(2, day.AddHours(23)),
                                             record(1, day.AddHours(30)), record(2, day.AddHours(47)))
            chart.MetaDataExportCallback(0, Long.MaxValue, data)
            Dim control = find(Of ChartControl)(chart, "mainchartcontrol")
            ' Waits for the chart control to become visible once the data has been handed over.
            pumpuntil(Function() control.Visible)
            Assert.That(control.Series.Select(Function(s) s.Name), [Is].EqualTo({"Line", "Zone"}))
            Assert.That(control.Series(0).Points.Select(Function(p) p.Argument & "=" & p.Values(0)), [Is].EqualTo({"4.3=2", "5.3=1"}))
            Assert.That(control.Series(1).Points.Select(Function(p) p.Argument & "=" & p.Values(0)), [Is].EqualTo({"4.3=1", "5.3=1"}))
            Assert.That(control.Legends(0).CustomItems(0).Text, [Is].EqualTo(": 5"))
        End Using
    End Sub

End Class
