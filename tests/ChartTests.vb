Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports atsobservercommon
Imports DevExpress.XtraCharts
Imports NUnit.Framework
Imports tests.ReplayScreensTests

' fChart opened as fReplay2's chart button opens it, the suite's stand-in (stubs/suite) answering its
' commands from a data folder: device 3 with the sources Line, seen twice on the first day, and
' Zone, once on each day
<TestFixture>
Public Class ChartTests

    Private owner As Form
    Private chart As melvafen.fChart
    Private control As ChartControl
    Private replay As melvafen.fReplay2
    Private server As replayhost.SuiteServer
    Private ReadOnly day As New Date(2024, 3, 4, 0, 0, 0, DateTimeKind.Local)

    <SetUp>
    Public Sub openchart()
        ' The texts fChart looks up by number, among them the lists its combos offer.
        ats.textresource("fChart") = New SortedList(Of Integer, String) From {{10, "Hours|Days"}, {11, "Bars|Pie|Doughnut"}, {12, "By source|By device"}, {13, "All"}, {14, "Default|Office|Verve|Grayscale"}, {24, "Total"}}
        Dim folder As String = Path.Combine(Path.GetTempPath(), "charttests")
        Directory.CreateDirectory(folder)
        ' One meta record as suite.txt holds it: kind, device 3, source, local time, data.
        Dim meta = Function(source As Integer, time As Date, data As String) String.Join(vbTab, "meta", 3, source, time.ToString("yyyy-MM-dd HH:mm:ss"), data)
        ' Line (source 1) is seen at 10:00 red and 11:00 blue on the first day; Zone (source 2) at
        ' 23:00 and, 30 hours on, 06:00 of the second day, both red.
        File.WriteAllLines(Path.Combine(folder, "suite.txt"), {"device" & vbTab & "3" & vbTab & "Gate", "source" & vbTab & "3" & vbTab & "1" & vbTab & "Line", "source" & vbTab & "3" & vbTab & "2" & vbTab & "Zone",
                           meta(1, day.AddHours(10), "color: red"), meta(1, day.AddHours(11), "color: blue"), meta(2, day.AddHours(23), "color: red"), meta(2, day.AddHours(30), "color: red")})
        ats.maincontext = New MasterAdminContext With {.userid = 1, .userinternalid2 = 1, .group = "ADMINISTRATOR", .systemversion = New atscommon.PlatformVersion(25, 3, 1)}
        ats.maincontext.servers(0) = New MasterServerContext
        ' Work posted through the current synchronization context then runs on this thread while
        ' pumpuntil pumps messages.
        If Not TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        server = New replayhost.SuiteServer(folder)
        server.Login(ats.maincontext)
        replay = New melvafen.fReplay2
        server.replay = replay
        MasterCommander.Handler = AddressOf server.SendCommand
        owner = New Form
        owner.Show()
        chart = New melvafen.fChart
        replay.chartdialog = chart
        ' The window runs from the day to two days later, so all four records fall inside it; the
        ' last is at hour 30.
        chart.Setup(False, 0, "3", "1,2", "", day, day.AddDays(2))
        ' Reading Handle creates the window's handle, which BeginInvoke needs before answers can
        ' be posted to it.
        Dim handle As IntPtr = replay.Handle
        chart.Show(owner)
        control = find(Of ChartControl)(chart, "mainchartcontrol")
        pumpuntil(Function() control.Visible)
    End Sub

    <TearDown>
    Public Sub closechart()
        MasterCommander.Handler = Nothing
        server.Close()
        chart.Dispose()
        replay.Dispose()
        owner.Dispose()
    End Sub

    <Test>
    Public Sub TypeAndAxisBuildTheChartAgain()
        find(Of telmevia.SkinComboBox)(chart, "typecombo").SelectedIndex = 1
        ' The rebuild is asynchronous, so the test waits for a pie view before checking it.
        pumpuntil(Function() control.Series.Count > 0 AndAlso TypeOf control.Series(0).View Is PieSeriesView)
        Assert.That(control.Series.Single().Points.Count, [Is].EqualTo(1))
        find(Of telmevia.SkinComboBox)(chart, "axiscombo").SelectedIndex = 1
        pumpuntil(Function() control.Series.Count > 0 AndAlso control.Series(0).Points.Count = 2)
        ' By the second axis each source is one point counting its records: Line has 10:00 and
        ' 11:00, Zone 23:00 and the next day's 06:00, so Line=2 and Zone=2.
        Assert.That(control.Series.Single().Points.Select(Function(p) p.Argument & "=" & p.Values(0)), [Is].EqualTo({"Line=2", "Zone=2"}))
        find(Of CheckBox)(chart, "totalcheckbox").Checked = True
        Assert.That(control.Legends(0).Visibility, [Is].EqualTo(DevExpress.Utils.DefaultBoolean.True))
    End Sub

    <Test>
    Public Sub ExportWritesAnImageOfTheChart()
        Dim file As String = Path.Combine(Path.GetTempPath(), "chart19.png")
        ' Deleted first so a file from an earlier run cannot satisfy the test.
        IO.File.Delete(file)
        ' Two answers are queued in order: confirm the export dialog, then give the file path to
        ' the dialog that follows.
        answerwhen(Function() ondialog(Of melvafen.fChartExport)(Sub(dialog) find(Of telmevia.SkinButton)(dialog, "SButton1").PerformClick()))
        answerwhen(Function() answerdialog(file))
        find(Of telmevia.SkinButton)(chart, "exportbutton").PerformClick()
        Using image As Drawing.Image = Drawing.Image.FromFile(file)
            Assert.That(image.Size, [Is].EqualTo(control.Size))
            Assert.That(image.RawFormat.Guid, [Is].EqualTo(Drawing.Imaging.ImageFormat.Png.Guid))
        End Using
    End Sub

    <Test>
    Public Sub PrintPutsThePageOnThePrinter()
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Directory.CreateDirectory(folder)
        ' Counting first means PDFs already in the folder do not count; the test expects the
        ' printed page to appear there as a new file.
        Dim before As Integer = Directory.GetFiles(folder, "*.pdf").Length
        answerwhen(Function() ondialog(Of melvafen.fChartExport)(Sub(dialog) find(Of telmevia.SkinButton)(dialog, "SButton1").PerformClick()))
        find(Of telmevia.SkinButton)(chart, "printbutton").PerformClick()
        pumpuntil(Function() Directory.GetFiles(folder, "*.pdf").Length > before)
        Assert.That(Directory.GetFiles(folder, "*.pdf").Length, [Is].GreaterThan(before))
    End Sub

    <Test>
    Public Sub ADataKeyGroupsTheRecordsByItsValues()
        find(Of CheckBox)(chart, "datacheckbox").Checked = True
        answerwhen(Function() ondialog(Of melvafen.fSelectColumn)(Sub(dialog)
                                                                      find(Of RadioButton)(dialog, "firstradio").Checked = True
                                                                      find(Of telmevia.SkinButton)(dialog, "confirmbutton").PerformClick()
                                                                  End Sub))
        find(Of telmevia.SkinButton)(chart, "databutton").PerformClick()
        pumpuntil(Function() control.Visible)
        ' With the first column as data key, each source splits by its values: Line has red and
        ' blue, Zone only red, giving three series.
        Assert.That(control.Series.Select(Function(s) s.Name), [Is].EquivalentTo({"Line - blue", "Line - red", "Zone - red"}))
    End Sub

    <Test>
    Public Sub ASavedProfileIsListedAndAppliesItsSettings()
        Dim type = find(Of telmevia.SkinComboBox)(chart, "typecombo")
        type.SelectedIndex = 1
        answerwhen(Function() ondialog(Of melvafen.fReportSave)(Sub(dialog)
                                                                    find(Of Control)(dialog, "TextBox1").Text = "Pies"
                                                                    find(Of telmevia.SkinButton)(dialog, "SButton1").PerformClick()
                                                                End Sub))
        find(Of telmevia.SkinButton)(chart, "savebutton").PerformClick()
        Dim profiles = find(Of telmevia.SkinComboBox)(chart, "profilecombo")
        pumpuntil(Function() profiles.Properties.Items.Count = 1)
        ' Resetting the type first shows that selecting the profile, not the earlier choice,
        ' brings back the pie.
        type.SelectedIndex = 0
        profiles.SelectedIndex = 0
        pumpuntil(Function() control.Visible AndAlso TypeOf control.Series(0).View Is PieSeriesView)
        Assert.That(type.SelectedIndex, [Is].EqualTo(1))
        Assert.That(control.Series(0).View, [Is].InstanceOf(Of PieSeriesView))
    End Sub

    <Test>
    Public Sub ManageSendsTheActionAndTheRemovalOfAReport()
        ' profile 5 has no task
        ats.maincontext.admindataset.REPORTPROFILE.Rows.Add(5, "Weekly", "", 0L)
        ats.maincontext.admindataset.REPORTPROFILE.Rows.Add(6, "Daily", "", 0L)
        ats.maincontext.admindataset.REPORTTASK.Rows.Add(6)
        Dim actions As New List(Of String)
        answerwhen(Function() ondialog(Of melvafen.fReportManage)(Sub(dialog)
                                                                      Dim grid = find(Of DevExpress.XtraGrid.GridControl)(dialog, "reportgridcontrol")
                                                                      Dim view = DirectCast(grid.MainView, DevExpress.XtraGrid.Views.Grid.GridView)
                                                                      Dim table = DirectCast(grid.DataSource, DataTable)
                                                                      view.SelectRow(view.LocateByValue("id", 6))
                                                                      answerwhen(Function() ondialog(Of melvafen.fReportAction)(Sub(action)
                                                                                                                                    find(Of telmevia.SkinButton)(action, "filebutton").PerformClick()
                                                                                                                                    find(Of Control)(action, "filepathtext").Text = "C:\reports"
                                                                                                                                    find(Of telmevia.SkinButton)(action, "SButton1").PerformClick()
                                                                                                                                End Sub))
                                                                      find(Of telmevia.SkinButton)(dialog, "SButton4").PerformClick()
                                                                      pumpuntil(Function() table.Select("action = 'FILE'").Length = 1)
                                                                      actions.AddRange(table.Select().Select(Function(r) $"{r("name")}={r("action")}"))
                                                                      ' The removal asks for confirmation in a message
                                                                      ' box, accepted here before SButton5 is clicked.
                                                                      answerwhen(Function() ondialog(Of fMessageBox)(Sub(box) box.AcceptButton.PerformClick()))
                                                                      find(Of telmevia.SkinButton)(dialog, "SButton5").PerformClick()
                                                                      pumpuntil(Function() table.Rows.Count = 1)
                                                                      actions.AddRange(table.Select().Select(Function(r) $"{r("name")}={r("action")}"))
                                                                      dialog.Close()
                                                                  End Sub))
        find(Of telmevia.SkinButton)(chart, "managebutton").PerformClick()
        Assert.That(actions, [Is].EquivalentTo({"Weekly=", "Daily=FILE", "Weekly="}))
    End Sub

End Class
