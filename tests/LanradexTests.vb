Imports System.Drawing
Imports System.Windows.Forms
Imports NUnit.Framework
Imports atscommon
Imports lanradex

<TestFixture>
Public Class LanradexTests

    ' The edge strips a frame puts into a container, as one bounding rectangle.
    Private Shared Function framebounds(container As Control) As Rectangle
        ' Only visible labels count, so a hidden or removed frame yields no strips.
        Dim edges = container.Controls.OfType(Of Label)().Where(Function(l) l.Visible).ToList()
        ' With no strips, Rectangle.Empty is returned, which the assertions use to mean no frame
        ' is shown.
        If edges.Count = 0 Then Return Rectangle.Empty
        ' The strips' bounds are merged pairwise with Rectangle.Union into one enclosing
        ' rectangle.
        Return edges.Select(Function(l) l.Bounds).Aggregate(AddressOf Rectangle.Union)
    End Function

    <Test>
    Public Sub SelectionRectangleFollowsTheControlItIsMovedTo()
        Dim first As New Panel With {.Size = New Size(300, 200)}
        Dim second As New Panel With {.Size = New Size(300, 200)}
        Dim a As New Panel With {.Bounds = New Rectangle(10, 10, 100, 80)}
        Dim b As New Panel With {.Bounds = New Rectangle(120, 10, 100, 80)}
        first.Controls.Add(a)
        second.Controls.Add(b)
        Dim selector As New SelectionRectangle(2, Color.Blue)
        selector.AddToContainer(first)

        selector.SelectControl(a)
        ' The frame runs 2 pixels outside a on every side: (10, 10, 100, 80) grows to (8, 8, 104,
        ' 84).
        Assert.That(framebounds(first), [Is].EqualTo(New Rectangle(8, 8, 104, 84)))

        ' Selecting a control of another container takes the frame along; it then follows moves.
        selector.SelectControl(b)
        ' Selecting b, which sits in another container, removes the strips from first and rebuilds
        ' them around b at (118, 8).
        Assert.That(framebounds(first), [Is].EqualTo(Rectangle.Empty))
        Assert.That(framebounds(second), [Is].EqualTo(New Rectangle(118, 8, 104, 84)))
        b.Location = New Point(20, 50)
        Assert.That(framebounds(second), [Is].EqualTo(New Rectangle(18, 48, 104, 84)))
        ' Moving a, which is no longer selected, leaves the frame around b where it was.
        a.Location = New Point(0, 0)
        Assert.That(framebounds(second), [Is].EqualTo(New Rectangle(18, 48, 104, 84)))

        ' Hiding the frame makes all its strips invisible, so framebounds reports Empty.
        selector.Visible(True) = False
        Assert.That(framebounds(second), [Is].EqualTo(Rectangle.Empty))
        ' Selecting a control makes the frame visible again, and selecting Nothing hides it.
        selector.SelectControl(b)
        Assert.That(selector.Visible, [Is].True)
        selector.SelectControl(Nothing)
        Assert.That(selector.Visible, [Is].False)
        selector.RemoveFromContainer()
        ' RemoveFromContainer takes all the strips away, leaving b as second's only control.
        Assert.That(second.Controls.Count, [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub OverRectangleKeepsItsRangeAndScalesToTheControl()
        Dim surface As New Panel With {.Size = New Size(200, 100)}
        Dim mask As New OverRectangle(Color.Red, True)
        mask.SetClippingRectangle(New Rectangle(0, 0, 200, 100), True)
        ' With a range of 1000, the rectangle's coordinates run from 0 to 1000 across each side of
        ' the surface.
        mask.SetRelativeRange(1000)
        mask.AddToControl(surface)
        mask.SetRectangle(New Rectangle(100, 100, 500, 500))
        mask.Visible = True

        ' At 200 x 100 pixels, (100, 100, 500, 500) becomes x 100 / 1000 * 200 = 20, y 10, width
        ' 100, height 50.
        Assert.That(framebounds(surface), [Is].EqualTo(New Rectangle(20, 10, 100, 50)))
        ' Contains takes pixel coordinates: (30, 20) lies within x 20 to 120 and y 10 to 60, while
        ' x 150 lies outside.
        Assert.That(mask.Contains(30, 20), [Is].True)
        Assert.That(mask.Contains(150, 20), [Is].False)

        ' Resizing the surface rescales the shown frame to (40, 20, 200, 100); the stored relative
        ' rectangle does not change.
        surface.Size = New Size(400, 200)
        Assert.That(framebounds(surface), [Is].EqualTo(New Rectangle(40, 20, 200, 100)))
        Assert.That(mask.GetRectangle(), [Is].EqualTo(New Rectangle(100, 100, 500, 500)))

        ' A move stops at the edge of the clipping rectangle, which followed the surface's size.
        mask.MoveRelative(1000, 20)
        Assert.That(mask.GetRectangle(), [Is].EqualTo(New Rectangle(500, 200, 500, 500)))
        ' In pixels that is x 500 * 400 / 1000 = 200 and y 200 * 200 / 1000 = 40.
        Assert.That(framebounds(surface), [Is].EqualTo(New Rectangle(200, 40, 200, 100)))
        ' The area is counted in relative units: 500 * 500.
        Assert.That(mask.GetArea(), [Is].EqualTo(250000L))

        mask.Dispose()
        ' Disposing the mask removes every control it added to the surface.
        Assert.That(surface.Controls.Count, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub PTZClampsExternalValuesAndIgnoresThemWhileDisabled()
        Dim ptz As New ucPTZ()
        Dim pantilts As New List(Of Integer())
        AddHandler ptz.PanTiltChanged, Sub(pan, tilt, source) pantilts.Add({pan, tilt, source})

        ' These two calls together raise exactly one event, carrying -20, 20 and the caller's
        ' source 7.
        ptz.ExternalPanTilt(-35, 50, 7)
        ptz.ExternalPanTilt(-20, 20, 7)
        Assert.That(pantilts, [Is].EqualTo({New Integer() {-20, 20, 7}}))

        ptz.Enabled = False
        ' While the control is disabled, an outside pan and tilt raises nothing.
        ptz.ExternalPanTilt(5, 5, 7)
        ' Reset still raises pan 0 and tilt 0 with source 0 while disabled; a count of 2 proves
        ' the disabled call added no event.
        ptz.Reset()
        Assert.That(pantilts.Last(), [Is].EqualTo(New Integer() {0, 0, 0}))
        Assert.That(pantilts.Count, [Is].EqualTo(2))
    End Sub

    <Test>
    Public Sub PresetsRaiseDefinedPresetsAndInEditModeAnyPreset()
        Dim data As New MainServerDataSet()
        ' Only presets 3 and 14 are defined; 4 is never added.
        data.PRESETS.Rows.Add(1S, 3, "Gate")
        data.PRESETS.Rows.Add(1S, 14, "Yard")
        Dim presets As New ucPresets()
        Dim raised As New List(Of String)
        AddHandler presets.Preset, Sub(id, edit, button) raised.Add(id & If(edit, "e", ""))

        ' Before Open, selecting even a defined preset raises nothing.
        presets.TrySelectPreset(3)
        presets.Open(data.PRESETS.Select())
        presets.TrySelectPreset(3)
        ' Preset 4 is not defined, so outside edit mode it raises nothing.
        presets.TrySelectPreset(4)
        presets.TrySelectPreset(14)
        presets.Config(True, "hint")
        ' In edit mode the undefined preset 4 is raised, with the edit flag set.
        presets.TrySelectPreset(4)
        Assert.That(raised, [Is].EqualTo({"3", "14", "4e"}))

        ' A new Open closes first, which clears the presets and the edit mode.
        presets.Open(data.PRESETS.Select("id=14"))
        ' After reopening with only preset 14, 3 is no longer defined and 4 is refused because
        ' edit mode was cleared.
        presets.TrySelectPreset(3)
        presets.TrySelectPreset(4)
        presets.Close(True)
        ' After Close, even the defined preset 14 raises nothing.
        presets.TrySelectPreset(14)
        Assert.That(raised, [Is].EqualTo({"3", "14", "4e"}))
        Assert.That(presets.IsOpen(), [Is].False)
    End Sub

    <Test>
    Public Sub DeviceViewerOpensAServerAndReportsItsSelectedDevices()
        Dim context As New atsobservercommon.MasterAdminContext()
        context.servers(1) = New atsobservercommon.MasterServerContext With {.name = "North"}
        context.servers(1).serverdataset.DEVICES.Rows.Add(7S, "Gate")
        context.servers(1).serverdataset.DEVICES.Rows.Add(1001S, "Panic button")
        ' Single mode lets one device be selected at a time.
        Dim viewer As New DeviceViewer With {.SelectionMode = DeviceViewer.SelectMode.Single}
        Dim changes As Integer
        Dim selected As New List(Of Short)
        AddHandler viewer.ServerChanged, Sub() changes += 1
        ' GetDevice turns the event's value into a device id, whatever the isindex flag says.
        AddHandler viewer.DeviceSelected, Sub(value, isindex) selected.Add(viewer.GetDevice(value))

        ' AutoOpenServer opens server 1, the only one in the context, which raises the single
        ' ServerChanged counted below.
        viewer.AutoOpenServer(context)
        viewer.MarkDevice(7, True, True)
        ' Selecting 1001 here raises nothing, since the list of selections starts with 7.
        viewer.SelectDevice(1, 1001)
        viewer.SelectDevice(1, 7)
        ' A refresh that shows the special sources keeps the marks and raises no server change.
        viewer.OpenServer(context, 1, True, True, False)
        ' Once special sources are shown, 1001 can be selected.
        viewer.SelectDevice(1, 1001)
        Assert.That(viewer.mainservercontext, [Is].EqualTo(1S))
        Assert.That(selected, [Is].EqualTo({7S, 1001S}))
        Assert.That(changes, [Is].EqualTo(1))
        Assert.That(viewer.IsDeviceMarked(7), [Is].True)

        ' Closing sets the server back to -1 and drops the marks.
        viewer.CloseServer(True)
        Assert.That(viewer.mainservercontext, [Is].EqualTo(-1S))
        Assert.That(viewer.IsDeviceMarked(7), [Is].False)
    End Sub

    <Test>
    Public Sub PTZPadAndZoomStripGiveTheDraggedValuesAndSnapBack()
        Using form As New Form
            Dim ptz As New ucPTZ()
            form.Controls.Add(ptz)
            form.Show()
            Dim values As New List(Of String)
            AddHandler ptz.PanTiltChanged, Sub(pan, tilt, source) values.Add(pan & "," & tilt & "," & source)
            AddHandler ptz.ZoomChanged, Sub(zoom, source) values.Add("z" & zoom)
            ' 41 cells of 120 / 41 pixels across the pad: the top right corner is pan 20, tilt 20.
            mouse(ptz.mainlabel, "OnMouseDown", 60, 60)
            mouse(ptz.mainlabel, "OnMouseMove", 119, 0)
            ' Releasing the mouse snaps pan and tilt back to 0, 0.
            mouse(ptz.mainlabel, "OnMouseUp", 119, 0)
            ' A press at the bottom of the zoom strip gives zoom -20, and the release gives zoom
            ' 0.
            mouse(ptz.zoomlabel, "OnMouseDown", 10, 119)
            mouse(ptz.zoomlabel, "OnMouseUp", 10, 119)
            Assert.That(values, [Is].EqualTo({"20,20,2", "0,0,2", "z-20", "z0"}))
        End Using
    End Sub

    <Test>
    Public Sub PresetsPageByTwelveUpToTheHundredth()
        Dim data As New MainServerDataSet()
        data.PRESETS.Rows.Add(1S, 14, "Road")
        data.PRESETS.Rows.Add(1S, 100, "Last")
        Dim presets As New ucPresets()
        Dim raised As New List(Of Integer)
        AddHandler presets.Preset, Sub(id, edit, button) raised.Add(id)
        presets.Open(data.PRESETS.Select())
        ' The second page shows presets 13 to 24, so presetlabel2 holds 14.
        presets.nextbutton.PerformClick()
        mouse(presets.presetlabel2, "OnMouseDown", 5, 5)
        ' Nine more clicks would pass the last page, but paging stops at page 9, which shows 97 to
        ' 108 with only 100 defined.
        For n = 1 To 9
            presets.nextbutton.PerformClick()
        Next
        ' The last page shows 97 to 100 and blanks.
        Assert.That(presets.presetlabel4.Text & "|" & presets.presetlabel5.Text, [Is].EqualTo("100|"))
        mouse(presets.presetlabel4, "OnMouseDown", 5, 5)
        ' The previous page shows 85 to 96, where presetlabel4 is the undefined 88, so clicking it
        ' raises nothing.
        presets.previousbutton.PerformClick()
        mouse(presets.presetlabel4, "OnMouseDown", 5, 5)
        Assert.That(raised, [Is].EqualTo({14, 100}))
    End Sub

End Class
