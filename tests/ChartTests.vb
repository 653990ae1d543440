Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports atsobservercommon
Imports DevExpress.XtraCharts
Imports NUnit.Framework

' fChart opened as fReplay2's chart button opens it, its records given as the server gives them
<TestFixture>
Public Class ChartTests

    Private owner As Form
    Private chart As melvafen.fChart
    Private control As ChartControl
    Private ReadOnly day As New Date(2024, 3, 4, 0, 0, 0, DateTimeKind.Local)

    Private Shared Function find(Of T As Control)(host As Control, name As String) As T
        Return DirectCast(host.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub pumpuntil(done As Func(Of Boolean))
        Dim limit As Date = Date.Now.AddSeconds(20)
        While Not done() AndAlso Date.Now < limit
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    ' once a form of type T (and of the type name given) shows, a modal dialog holding the thread,
    ' action answers it
    Private Shared Sub answer(Of T As Form)(action As Action(Of T), Optional typename As String = Nothing)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim form As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible AndAlso (typename Is Nothing OrElse f.GetType().Name = typename))
                                   If form IsNot Nothing Then timer.Dispose() : action(form)
                               End Sub
        timer.Start()
    End Sub

    ' the page of records the server sends: source 1 "Line" twice on the first day, source 2 "Zone"
    ' once on each day
    Private Sub sendrecords()
        Dim record = Function(source As Integer, time As Date, data As String) String.Join(ChrW(31), "", source, 3, data, time.ToFileTimeUtc, 0)
        chart.MetaDataExportCallback(0, Long.MaxValue, String.Join(ChrW(30), "", record(1, day.AddHours(10), "color: red"), record(1, day.AddHours(11), "color: blue"),
                                                                  record(2, day.AddHours(23), "color: red"), record(2, day.AddHours(30), "color: red")))
        pumpuntil(Function() control.Visible)
    End Sub

    ' no server takes the load: its error box is closed
    Private Shared Sub closeerror()
        answer(Of fMessageBox)(Sub(box) box.Close())
    End Sub

    <SetUp>
    Public Sub openchart()
        ats.textresource("fChart") = New SortedList(Of Integer, String) From {{10, "Hours|Days"}, {11, "Bars|Pie|Doughnut"}, {12, "By source|By device"}, {13, "All"}, {14, "Default|Office|Verve|Grayscale"}, {24, "Total"}}
        ats.maincontext = New MasterAdminContext
        ats.maincontext.servers(0) = New MasterServerContext
        ats.maincontext.servers(0).serverdataset.COMPLEXEVENT.Rows.Add(3S, 1, "Line")
        ats.maincontext.servers(0).serverdataset.COMPLEXEVENT.Rows.Add(3S, 2, "Zone")
        If Not TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext)
        owner = New Form
        owner.Show()
        chart = New melvafen.fChart
        chart.Setup(False, 0, "3", "1,2", "", day, day.AddDays(2))
        closeerror()
        chart.Show(owner)
        control = find(Of ChartControl)(chart, "mainchartcontrol")
        pumpuntil(Function() Application.OpenForms.OfType(Of fMessageBox)().Count = 0)
        sendrecords()
    End Sub

    <TearDown>
    Public Sub closechart()
        chart.Dispose()
        owner.Dispose()
    End Sub

    <Test>
    Public Sub TypeAndAxisBuildTheChartAgain()
        find(Of telmevia.SkinComboBox)(chart, "typecombo").SelectedIndex = 1
        pumpuntil(Function() control.Series.Count > 0 AndAlso TypeOf control.Series(0).View Is PieSeriesView)
        Assert.That(control.Series.Single().Points.Count, [Is].EqualTo(1))
        find(Of telmevia.SkinComboBox)(chart, "axiscombo").SelectedIndex = 1
        pumpuntil(Function() control.Series.Count > 0 AndAlso control.Series(0).Points.Count = 2)
        Assert.That(control.Series.Single().Points.Select(Function(p) p.Argument & "=" & p.Values(0)), [Is].EqualTo({"Line=2", "Zone=2"}))
        find(Of CheckBox)(chart, "totalcheckbox").Checked = True
        Assert.That(control.Legends(0).Visibility, [Is].EqualTo(DevExpress.Utils.DefaultBoolean.True))
    End Sub

    <Test>
    Public Sub ExportWritesAnImageOfTheChart()
        Dim file As String = Path.Combine(Path.GetTempPath(), "chart19.png")
        IO.File.Delete(file)
        answer(Of melvafen.fChartExport)(Sub(dialog) find(Of telmevia.SkinButton)(dialog, "SButton1").PerformClick())
        answer(Of Form)(Sub(dialog)
                            dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "").Text = file
                            dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                        End Sub, "DialogForm")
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
        Dim before As Integer = Directory.GetFiles(folder, "*.pdf").Length
        answer(Of melvafen.fChartExport)(Sub(dialog) find(Of telmevia.SkinButton)(dialog, "SButton1").PerformClick())
        find(Of telmevia.SkinButton)(chart, "printbutton").PerformClick()
        pumpuntil(Function() Directory.GetFiles(folder, "*.pdf").Length > before)
        Assert.That(Directory.GetFiles(folder, "*.pdf").Length, [Is].GreaterThan(before))
    End Sub

    <Test>
    Public Sub ADataKeyGroupsTheRecordsByItsValues()
        find(Of CheckBox)(chart, "datacheckbox").Checked = True
        answer(Of melvafen.fSelectColumn)(Sub(dialog)
                                              find(Of RadioButton)(dialog, "firstradio").Checked = True
                                              find(Of telmevia.SkinButton)(dialog, "confirmbutton").PerformClick()
                                          End Sub)
        closeerror()
        find(Of telmevia.SkinButton)(chart, "databutton").PerformClick()
        sendrecords()
        Assert.That(control.Series.Select(Function(s) s.Name), [Is].EquivalentTo({"Line - blue", "Line - red", "Zone - red"}))
    End Sub

    <Test>
    Public Sub ManageListsAProfileWithoutATask()
        ats.maincontext.admindataset.REPORTPROFILE.Rows.Add(5, "Weekly", "", 0L)
        Dim rows As Integer = -1
        answer(Of melvafen.fReportManage)(Sub(dialog)
                                              rows = DirectCast(find(Of DevExpress.XtraGrid.GridControl)(dialog, "reportgridcontrol").DataSource, DataTable).Rows.Count
                                              dialog.Close()
                                          End Sub)
        find(Of telmevia.SkinButton)(chart, "managebutton").PerformClick()
        Assert.That(rows, [Is].EqualTo(1))
    End Sub

End Class
