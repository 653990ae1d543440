Imports System.IO
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms
Imports DevExpress.XtraGrid.Views.Grid
Imports NUnit.Framework
Imports atscommon
Imports atsobservercommon
Imports melvafen

''' <summary>
''' fReplay2's jobs, each run from the start of the replay host example on a data folder of the
''' suite's stand-in (Recordings.writesuitedata): alarms, recordings and metadata of today.
''' </summary>
<TestFixture>
Public Class ReplayHostTests

    ''' <summary>
    ''' Per-test data folder: SetUp fills a fresh one and TearDown deletes it, so files a test
    ''' exports here (alarms.xml, download.ats, plates.txt, the signer files) never outlive it.
    ''' </summary>
    Private folder As String

    <SetUp>
    Public Sub makedata()
        ' The "N" format gives 32 hex digits with no hyphens, so each test gets a folder of its
        ' own under the temp path.
        folder = Path.Combine(Path.GetTempPath(), "suite" & Guid.NewGuid().ToString("N"))
        ' Built for Date.Today, the same day that stamp and the Format calls below use, so
        ' expected times line up with the recorded ones.
        writesuitedata(folder, Date.Today)
    End Sub

    <TearDown>
    Public Sub removedata()
        ' Recursive, since the folder holds the recordings, suite.txt and whatever a test wrote.
        Directory.Delete(folder, True)
    End Sub

    ' Starts the example as its README command does and runs the steps on its window.
    Private Sub runhost(ParamArray steps As Func(Of fReplay2, Boolean)())
        ' Shared static state is emptied first, so texts or admins left by an earlier test, such
        ' as the fChart texts set in ReplayScreensTests, don't reach the host.
        ats.textresource.Clear()
        ats.mainadmins.Clear()
        ' The host is reached by reflection through its assembly-qualified name, and its Main gets
        ' the data folder as its only argument; runform returns once Main's window has closed.
        ' Type.GetType gives Nothing if the type can't be loaded, and the call then fails.
        runform(Sub() Type.GetType("replayhost.Main, replayhost").GetMethod("Main").Invoke(Nothing, {New String() {folder}}), steps)
    End Sub

    ''' <summary>
    ''' Turns an hour offset on today into the UTC file time (100 ns ticks since 1601) that
    ''' writesuitedata stores as each sample's stamp, so viewer timestamps compare exactly:
    ''' stamp(8.5) is 8:30 today, and stamp(8.9166666666666661) is 8:55.
    ''' </summary>
    Private Shared Function stamp(hours As Double) As Long
        Return Date.Today.AddHours(hours).ToUniversalTime.ToFileTimeUtc
    End Function

    ''' <summary>
    ''' Wraps a click as a step that always succeeds, so runform moves on after one run, and the
    ''' next step can answer a modal dialog that the click opened.
    ''' </summary>
    Private Shared Function act(action As Action) As Func(Of fReplay2, Boolean)
        Return Function(r)
                   action()
                   Return True
               End Function
    End Function

    ' The distances of a control from the right and the bottom of its window's client area.
    Private Shared Function fromcorner(control As Control) As Size
        ' Starts at the control's own bottom-right corner and adds each ancestor's Location up to
        ' the form. For example, a 100x50 panel at (10,400) inside a panel at (0,20) gives
        ' (110,470), which in an 800x600 client area yields (690,130). The control must sit inside
        ' a Form, or the walk reaches Nothing and throws.
        Dim corner As New Point(control.Width, control.Height)
        Do Until TypeOf control Is Form
            corner.Offset(control.Location)
            control = control.Parent
        Loop
        Return control.ClientSize - New Size(corner)
    End Function

    Private Shared Sub doubleclick(view As GridView, row As Integer, column As Integer)
        ' Focus moves to the cell first, so the double-click handler reads the intended row and
        ' column.
        view.FocusedRowHandle = row
        view.FocusedColumn = view.Columns(column)
        ' The double-click goes to the first DataGridView inside the grid control as a two-click
        ' left-button event at the given column and row.
        raise(view.GridControl.Controls.OfType(Of DataGridView)().First(), "OnCellMouseDoubleClick", New DataGridViewCellMouseEventArgs(column, row, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
    End Sub

    Private Shared Sub doubleclickvideo(viewer As pritelio.BaseViewer)
        ' The surface is found by its type name; First throws if the viewer holds no such child.
        raise(viewer.Controls.Cast(Of Control)().First(Function(c) c.GetType().Name = "VideoDIBSurface"), "OnDoubleClick", EventArgs.Empty)
    End Sub

    Private Shared Function alarmsloaded(count As Integer) As Func(Of fReplay2, Boolean)
        ' Both must hold, so a step built from this is retried on each tick until the page has
        ' finished loading.
        Return Function(r) r.alarmgrid.RowCount = count AndAlso r.todaybutton.Enabled
    End Function

    <Test>
    Public Sub AlarmListLoadsTodayPagesAndMovesByDaysAndCalendar()
        ' suite.txt has 24 alarms today and one yesterday. Today therefore shows pages of 20 and
        ' 4, a day back shows 1, and the calendar range of yesterday and today holds 25, again a
        ' first page of 20 with a next page.
        runhost(Function(r) alarmsloaded(20)(r) AndAlso r.nextbutton.Enabled AndAlso Not r.previousbutton.Enabled,
                Function(r) act(AddressOf r.nextbutton.PerformClick)(r),
                Function(r) alarmsloaded(4)(r) AndAlso r.previousbutton.Enabled AndAlso Not r.nextbutton.Enabled,
                Function(r) act(AddressOf r.timebackbutton.PerformClick)(r),
                Function(r) alarmsloaded(1)(r) AndAlso r.datelabel.Text = Format(Date.Today.AddDays(-1), "d.M.yyyy"),
                Function(r) act(AddressOf r.calendarbutton.PerformClick)(r),
                Function(r) ondialog(Of fCalendar)(Sub(d)
                                                      ' The range spans two days, which the date label
                                                      ' then shows with " - ".
                                                      d.Controls.OfType(Of MonthCalendar)().First().SelectionRange = New SelectionRange(Date.Today.AddDays(-1), Date.Today)
                                                      d.AcceptButton.PerformClick()
                                                  End Sub),
                Function(r) alarmsloaded(20)(r) AndAlso r.datelabel.Text.Contains(" - ") AndAlso r.nextbutton.Enabled,
                Function(r) act(AddressOf r.todaybutton.PerformClick)(r),
                Function(r) alarmsloaded(20)(r) AndAlso r.datelabel.Text = Format(Date.Today, "d.M.yyyy"))
    End Sub

    <Test>
    Public Sub AlarmFilterLoadsTheAlarmsOfADevice()
        ' Yard is device 2, which gets the alarms with odd n (n Mod 2 + 1 = 2): 12 of the 24.
        runhost(alarmsloaded(20),
                Function(r)
                    r.filterbutton.PerformClick()
                    r.devicetextbox.Text = "Yard"
                    Return True
                End Function,
                Function(r) alarmsloaded(12)(r) AndAlso Enumerable.Range(0, 12).All(Function(n) r.alarmgrid.GetDataRow(n)("device").Equals("2 - Yard")))
    End Sub

    <Test>
    Public Sub CommentIsAddedToTheSelectedAlarm()
        runhost(alarmsloaded(20),
                Function(r)
                    ' This is row 3 of the first page. Its solutionshort is checked afterwards to
                    ' end with the typed comment, and the memo header names operator, user 1 in
                    ' suite.txt.
                    r.alarmgrid.FocusedRowHandle = 3
                    r.addcommentbutton.PerformClick()
                    Return True
                End Function,
                Function(r) ondialog(Of fCloseAlarm)(Sub(d)
                                                        ' fCloseAlarm's description box takes the comment,
                                                        ' and SButton1 saves it.
                                                        ReplayScreensTests.find(Of Control)(d, "descriptionbox").Text = "Gate checked"
                                                        ReplayScreensTests.find(Of telmevia.SkinButton)(d, "SButton1").PerformClick()
                                                    End Sub),
                Function(r) alarmsloaded(20)(r) AndAlso r.commentmemobox.Text.Contains("(operator):" & vbCrLf & "Gate checked") AndAlso CStr(r.alarmgrid.GetDataRow(3)("solutionshort")).EndsWith("Gate checked"))
    End Sub

    <Test>
    Public Sub AlarmIsReplayedByTheHostAndExportedToXml()
        ' Written into the test's folder, so TearDown removes it.
        Dim xml = Path.Combine(folder, "alarms.xml")
        runhost(alarmsloaded(20),
                Function(r)
                    ' Rows are newest first: row 0 is alarm 23 at 9:55 of device 2 (23 Mod 2 + 1),
                    ' the one the expected message names.
                    r.alarmgrid.FocusedRowHandle = 0
                    r.playbutton.PerformClick()
                    Return True
                End Function,
                Function(r) answermessage("Replay of the event Motion of 2 - Yard at " & Format(Date.Today.AddHours(9).AddMinutes(55), "d.M.yyyy HH:mm:ss")),
                Function(r) act(AddressOf r.exportbutton.PerformClick)(r),
                Function(r) answerdialog(xml),
                Function(r) answermessage("exported"))
        ' Splitting on the tag yields one part more than the tag occurs, so 21 parts mean the 20
        ' alarms of the shown page.
        Assert.That(File.ReadAllText(xml).Split({"<cAlarm>"}, StringSplitOptions.None).Length, [Is].EqualTo(21))
    End Sub

    <Test>
    Public Sub AlarmReportIsPrinted()
        ' The printed report is expected to land in this folder, and counting the files first
        ' means only a new file passes the later step.
        Dim pdfs = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' A missing folder counts as 0 files.
        Dim before = If(Directory.Exists(pdfs), Directory.GetFiles(pdfs).Length, 0)
        runhost(alarmsloaded(20),
                Function(r) act(AddressOf r.printbutton.PerformClick)(r),
                Function(r) ondialog(Of evtenia.fPrint)(Sub(d) ReplayScreensTests.find(Of telmevia.SkinButton)(d, "SButton1").PerformClick()),
                Function(r) answerdialog(),
                Function(r) Directory.Exists(pdfs) AndAlso Directory.GetFiles(pdfs).Length > before,
                Function(r) ondialog(Of evtenia.fPrint)(Sub(d) d.Close()))
    End Sub

    ''' <summary>
    ''' Opens the media page, switches to hours and double-clicks device 1's 8:00 cell at the given
    ''' resolution. It then waits for that hour's 2 events (8:06, 8:30) and 2 bookmarks (8:12,
    ''' 8:42). The steps come back as an array so that tests can append their own.
    ''' </summary>
    Private Shared Function showpreview(resolution As Integer) As Func(Of fReplay2, Boolean)()
        Return {Function(r) r.mainmenubar.ForceItem("media") AndAlso r.mediagrid1.RowCount = 2,
                Function(r) act(AddressOf r.hourbutton.PerformClick)(r),
                Function(r)
                    ' Set before the double-click, because the preview is laid out when it opens.
                    r.resolutioncombo.SelectedIndex = resolution
                    ' Column 10 is 2 + 8, the 8:00 cell: two leading columns and then one per
                    ' hour, which is how the overview test's Skip(2 + 8) reads it.
                    doubleclick(r.mediagrid2, 0, 10)
                    Return True
                End Function,
                Function(r) r.eventgrid.RowCount = 2 AndAlso r.bookmarkgrid.RowCount = 2}
    End Function

    <Test>
    Public Sub MediaOverviewCountsTheRecordedMinutesByDayAndHour()
        ' Minutes come from 20 s frames: device 1's 360 frames today give 120 and its 60 yesterday
        ' give 20, while device 2's 90 give 30.
        runhost(Function(r) r.mainmenubar.ForceItem("media") AndAlso r.mediagrid1.RowCount = 2,
                Function(r)
                    ' yesterday and today, device 1 then 2
                    Assert.That(r.mediagrid1.GetDataRow(0).ItemArray.Skip(2), [Is].EqualTo({20, 120}))
                    ' Device 2 recorded only today.
                    Assert.That(r.mediagrid1.GetDataRow(1).ItemArray.Skip(2), [Is].EqualTo({0, 30}))
                    r.hourbutton.PerformClick()
                    Return True
                End Function,
                Function(r)
                    ' The hour page's label uses spaced dots, unlike the alarm page's "d.M.yyyy".
                    Assert.That(r.mediadatelabel.Text, [Is].EqualTo(Format(Date.Today, "d . M . yyyy")))
                    ' Device 1 ran from 8:00 to 10:00, so hours 8 and 9 are full and hour 10 has
                    ' none.
                    Assert.That(r.mediagrid2.GetDataRow(0).ItemArray.Skip(2 + 8).Take(3), [Is].EqualTo({60, 60, 0}))
                    ' Device 2 ran from 9:00 to 9:30.
                    Assert.That(r.mediagrid2.GetDataRow(1).ItemArray.Skip(2 + 8).Take(3), [Is].EqualTo({0, 30, 0}))
                    Return True
                End Function)
    End Sub

    <Test>
    Public Sub PreviewShowsTheHourInPartsOfEachResolution()
        ' Resolution 0 splits the hour into 12 five-minute parts: viewer 1 starts at 8:00 and
        ' viewer 12 at 8:55.
        runhost(showpreview(0).Concat({
                Function(r) r.recordviewer12.Visible AndAlso r.recordviewer12.userlong1 = stamp(8.9166666666666661) AndAlso r.recordviewer1.userlong1 = stamp(8),
                Function(r)
                    ' a preview without events (an empty store) still lists its bookmarks
                    r.MediaLoadEventsCallback(0, stamp(8), stamp(9), New SortedList(Of Short, List(Of galvefen.ReplayEvent)))
                    Return True
                End Function,
                Function(r) r.bookmarkgrid.RowCount = 2,
                Function(r)
                    ' Index 4 gives two half-hour parts: viewer 2 starts and renders at 8:30, and
                    ' viewer 3 is hidden.
                    r.resolutioncombo.SelectedIndex = 4
                    Return True
                End Function,
                Function(r) r.recordviewer2.Visible AndAlso Not r.recordviewer3.Visible AndAlso r.recordviewer2.userlong1 = stamp(8.5) AndAlso r.recordviewer2.GetRenderTimestamp() = stamp(8.5),
                Function(r) act(AddressOf r.backmediabutton.PerformClick)(r),
                Function(r) r.servermediapanel.Visible AndAlso Not r.recordviewer1.Visible}).ToArray())
    End Sub

    <Test>
    Public Sub SliderShowsFramesOfTheSelectedPartAndABookmarkIsDeleted()
        runhost(showpreview(0).Concat({
                Function(r) r.recordviewer12.Visible,
                Function(r)
                    ' the bookmark at 8:12 selects the part from 8:10
                    r.mediacontentlistbox.SelectedIndex = 1
                    ' Row 0 is the Delivery bookmark, the one deleted at the end, which leaves
                    ' Visitor.
                    r.bookmarkgrid.FocusedRowHandle = 0
                    ' A press and release at the slider's middle. The expected frame,
                    ' stamp(8.2055555555555557), is 8:12:20, on the recording's 20 s grid, shown
                    ' in viewer 3, the part from 8:10.
                    raise(r.previewslider, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, r.previewslider.Width \ 2, 0, 0))
                    raise(r.previewslider, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, r.previewslider.Width \ 2, 0, 0))
                    Return True
                End Function,
                Function(r) r.recordviewer3.GetRenderTimestamp() = stamp(8.2055555555555557),
                Function(r)
                    ' the list of bookmarks where the designer anchored it, at the bottom of the window
                    Using designed As New fReplay2
                        ' A form fresh from the designer supplies the reference distances, so a
                        ' runtime relayout that loses the panel's anchoring fails here.
                        Assert.That(fromcorner(r.bookmarkpanel), [Is].EqualTo(fromcorner(designed.bookmarkpanel)))
                    End Using
                    Return True
                End Function,
                Function(r) act(AddressOf r.deletebookmarkbutton.PerformClick)(r),
                Function(r) r.bookmarkgrid.RowCount = 1 AndAlso r.bookmarkgrid.GetDataRow(0)("name").Equals("Visitor")}).ToArray())
    End Sub

    <Test>
    Public Sub DownloadIsExportedToAnEncryptedSignedRecording()
        ' The certificate goes into the user's store, and the Finally block removes it even when a
        ' step fails.
        Dim signer = makesigner(folder)
        Dim target = Path.Combine(folder, "download.ats")
        Try
            runhost(showpreview(4).Concat({
                    Function(r) r.recordviewer2.Visible,
                    Function(r) act(Sub() doubleclickvideo(r.recordviewer2))(r),
                    Function(r) answermessage("No second user"),
                    Function(r) ondialog(Of fATSExport)(Sub(d) d.SButton10.PerformClick()),
                    Function(r) ondialog(Of fInputBox)(Sub(d)
                                                          ' This is the export password; passwordkey("secret")
                                                          ' below derives the same key from it that the player
                                                          ' does.
                                                          ReplayScreensTests.find(Of Control)(d, "inputtext").Text = "secret"
                                                          d.AcceptButton.PerformClick()
                                                      End Sub),
                    Function(r) ondialog(Of fATSExport)(Sub(d)
                                                           d.CheckBox3.Checked = True
                                                           ' The signer's entry is picked by its text, built
                                                           ' from the CN that makesigner gives.
                                                           d.SComboBox1.SelectedIndex = d.SComboBox1.Properties.Items.IndexOf("Test Signer (Test Signer)")
                                                           d.SButton2.PerformClick()
                                                       End Sub),
                    Function(r) answerdialog(target),
                    Function(r) answermessage("exported and signed"),
                    Function(r) ondialog(Of fATSExport)(Sub(d) d.Close())}).ToArray())
        Finally
            removesigner(signer)
        End Try
        ' as the player opens it: its signature on its hash, then its samples with the password's keys
        Dim engine As New FileReplayEngine(Nothing, False)
        Dim lasterror As Integer
        Dim header = engine.LoadHeader(target, lasterror)
        Dim signature As New SignedCms
        signature.Decode(header.signaturedata)
        ' True checks the signature alone and not the chain, which a self-signed certificate would
        ' fail.
        signature.CheckSignature(True)
        ' The signed content must equal the engine's hash of the file.
        Assert.That(signature.ContentInfo.Content, [Is].EqualTo(engine.GetFileHash(target, Nothing)))
        Dim key = passwordkey("secret")
        ' The keys passed are the first 16 bytes, the first 24 bytes and all of the password key,
        ' and a return of 0 is taken as success.
        Assert.That(header.isencrypted AndAlso engine.LoadATSFile(target, key.Take(16).ToArray(), key.Take(24).ToArray(), key, Nothing) = 0)
        ' The download holds device 1 only, the device of the previewed hour.
        Assert.That(engine.GetDeviceCount(), [Is].EqualTo(1))
    End Sub

    ' The metadata page with the source Plate of device 1 (entry 0: the server's devices) or of
    ' server 1 (entry 1: all servers) chosen, rows or tiles.
    Private Shared Function choosemetadata(rows As Boolean, Optional entry As Integer = 0) As Func(Of fReplay2, Boolean)
        Return Function(r)
                   ' ForceItem is False until the page can be shown, so the step retries without
                   ' touching the controls.
                   If Not r.mainmenubar.ForceItem("metadata") Then Return False
                   r.metasearchcombo.SelectedIndex = entry
                   r.devicegrid.FocusedRowHandle = 0
                   ' The combo and the list live inside searchcontrol and are found there by name.
                   ReplayScreensTests.find(Of telmevia.SkinComboBox)(r.searchcontrol, "metagroupcombo").SelectedIndex = 2
                   ReplayScreensTests.find(Of telmevia.SkinListBox)(r.searchcontrol, "metalistcombo").SelectedIndex = 1
                   ' Checked shows rows, unchecked shows tiles.
                   r.rowscheck.Checked = rows
                   Return True
               End Function
    End Function

    <Test>
    Public Sub MetadataRowsAreFoundByDeviceSourceAndABuiltFilterAndReplayed()
        ' Device 1's Plate source has one reading per alarm time, 24 in all. Speeds run from 40 to
        ' 63, so ">60" keeps n = 21 to 23 in time order, the first at 9:45.
        runhost(choosemetadata(True),
                Function(r) act(AddressOf r.metasearchbutton.PerformClick)(r),
                Function(r) r.metagrid.RowCount = 24 AndAlso r.metasearchbutton.Enabled,
                Function(r) act(AddressOf r.builderbutton.PerformClick)(r),
                Function(r) ondialog(Of fBuilder)(Sub(d)
                                                     d.columncombo0.Text = "speed"
                                                     d.buildtextbox0.Text = ">60"
                                                     d.confirmbutton.PerformClick()
                                                 End Sub),
                Function(r) r.metagrid.RowCount = 3 AndAlso r.metasearchbutton.Enabled AndAlso r.metagrid.GetDataRow(0)("data").Equals("plate: AB2112 speed: 61"),
                Function(r) act(Sub() doubleclick(r.metagrid, 0, 0))(r),
                Function(r) answermessage("Replay of the event Plate of 1 - Entrance at " & Format(Date.Today.AddHours(9).AddMinutes(45), "d.M.yyyy HH:mm:ss")))
    End Sub

    <Test>
    Public Sub MetadataTilesShowTheHitsFramesPageByPage()
        ' Tiles show 16 hits a page. Page one runs from 8:00 to 9:15, and page two holds the last
        ' 8, from 9:20 to 9:55, with tile 9 hidden and no further page.
        runhost(choosemetadata(False),
                Function(r) act(AddressOf r.metasearchbutton.PerformClick)(r),
                Function(r) r.searchviewer16.GetRenderTimestamp() = stamp(9.25) AndAlso r.searchviewer1.GetRenderTimestamp() = stamp(8) AndAlso r.metanextbutton.Enabled,
                Function(r) act(AddressOf r.metanextbutton.PerformClick)(r),
                Function(r) r.searchviewer8.GetRenderTimestamp() = stamp(9.9166666666666661) AndAlso r.searchviewer1.GetRenderTimestamp() = stamp(9 + 1 / 3) AndAlso Not r.searchviewer9.Visible AndAlso Not r.metanextbutton.Enabled)
    End Sub

    <Test>
    Public Sub MetadataOfAllServersIsExportedToAFileAndTheChartAndSceneOpen()
        ' Written into the test's folder, so TearDown removes it.
        Dim export = Path.Combine(folder, "plates.txt")
        runhost(choosemetadata(True, 1),
                Function(r) act(AddressOf r.exportmetabutton.PerformClick)(r),
                Function(r) answerdialog(export),
                Function(r) r.exportmetabutton.Enabled AndAlso File.Exists(export),
                Function(r) act(AddressOf r.chartbutton.PerformClick)(r),
                Function(r) ondialog(Of fChart)(Sub(d) d.Close()),
                Function(r) r.mainmenubar.ForceItem("scene") AndAlso act(AddressOf r.scenebutton.PerformClick)(r),
                Function(r) answermessage("scene assistant"))
        Dim lines = File.ReadAllLines(export)
        Assert.That(lines.Length, [Is].EqualTo(24))
        Assert.That(lines(23), [Is].EqualTo(Format(Date.Today.AddHours(9).AddMinutes(55), "yyyy-MM-dd HH:mm:ss") & vbTab & "1 - Entrance" & vbTab & "Plate" & vbTab & "plate: AB2312 speed: 63"))
    End Sub

End Class
