Imports System.Drawing
Imports System.Windows.Forms
Imports NUnit.Framework
Imports telmevia

''' <summary>
''' Each test drives the skinned controls by calling their protected mouse and key handlers
''' directly, through the subclasses below. Tests that depend on layout or visibility first show a
''' real form. Two shared DPI factors on Skin are changed by one test and set back to 1 afterwards.
''' </summary>
<TestFixture>
Public Class TelmeviaTests

    ' The controls' mouse and key handlers are protected; these subclasses drive them.
    Private Class TestSlider
        Inherits SkinSlider
        ''' <summary>
        ''' Presses at the first x, moves through the remaining ones and releases at the last,
        ''' always at y 5. A single argument, as in Drag(6), gives a press and a release at the same
        ''' point with no move.
        ''' </summary>
        Public Sub Drag(ParamArray xs As Integer())
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, xs(0), 5, 0))
            For Each x In xs.Skip(1)
                OnMouseMove(New MouseEventArgs(MouseButtons.Left, 0, x, 5, 0))
            Next
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, xs.Last(), 5, 0))
        End Sub
    End Class

    Private Class TestProgressBar
        Inherits SkinProgressBar
        ''' <summary>
        ''' Sends exactly one move between press and release, so a test can tell the value reported
        ''' at the press from the one reported during the drag.
        ''' </summary>
        Public Sub Drag(x1 As Integer, x2 As Integer)
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, x1, 2, 0))
            OnMouseMove(New MouseEventArgs(MouseButtons.Left, 0, x2, 2, 0))
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, x2, 2, 0))
        End Sub
    End Class

    Private Class TestTextBox
        Inherits SkinTextBox
        ''' <summary>
        ''' Sends only KeyDown, so the text box must act on the key down alone.
        ''' </summary>
        Public Sub Key(k As Keys)
            OnKeyDown(New KeyEventArgs(k))
        End Sub
    End Class

    ''' <summary>
    ''' Fixed 200 by 100 client size, one 72 by 24 button at (10,10) and a manual position of
    ''' (50,50) give the DPI and drag tests exact numbers to expect. Style and DPI awareness are set
    ''' before afterinitialize, which then scales the form and moves the controls.
    ''' </summary>
    Private Class TestForm
        Inherits fSkin
        Public button As New SkinButton With {.Location = New Point(10, 10), .Size = New Size(72, 24)}
        Public shownsender As fSkin
        Public Sub New(style As FormStyle, aware As Boolean)
            ClientSize = New Size(200, 100)
            Controls.Add(button)
            FormBorderStyle2 = style
            IsDPIAware = aware
            StartPosition = FormStartPosition.Manual
            Location = New Point(50, 50)
            afterinitialize()
            ' The handler takes an fSkin sender, so the test can check that Shown reports the form
            ' itself.
            AddHandler Shown, Sub(sender As fSkin) shownsender = sender
        End Sub
        Public ReadOnly Property top As Integer
            Get
                Return drawskintopborder
            End Get
        End Property
        ''' <summary>
        ''' Load status first, shown status second, matching the order of the test's expected array.
        ''' </summary>
        Public ReadOnly Property statuses As Integer()
            Get
                Return {formloadstatus, formshownstatus}
            End Get
        End Property
        ' Presses at one client point and releases at another, with the real pointer following.
        Public Sub Drag(fromclient As Point, toclient As Point)
            ' The pointer is moved before each handler call so that any code reading the screen
            ' position sees the same point as the event arguments.
            Cursor.Position = PointToScreen(fromclient)
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, fromclient.X, fromclient.Y, 0))
            Cursor.Position = PointToScreen(toclient)
            OnMouseMove(New MouseEventArgs(MouseButtons.Left, 0, toclient.X, toclient.Y, 0))
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, toclient.X, toclient.Y, 0))
        End Sub
    End Class

    ''' <summary>
    ''' Group behaviour applies per parent, so each button is added to the panel it is tested with.
    ''' </summary>
    Private Shared Function button(parent As Control, style As Integer) As SkinButton
        Dim b As New SkinButton With {.CheckBoxStyle = style}
        parent.Controls.Add(b)
        Return b
    End Function

    <Test>
    Public Sub GroupButtonUnchecksTheOthersOfItsParent()
        Dim panel As New Panel, other As New Panel
        ' Style 2 makes group buttons; outside sits in another panel to show the group does not
        ' reach past its parent.
        Dim tree = button(panel, 2), list = button(panel, 2), outside = button(other, 2)
        ' Setting CheckStatus to 1 checks tree, which the later assertion shows being cleared by
        ' the click on list.
        tree.CheckStatus = 1
        outside.Checked = True
        Dim clicks As Integer
        AddHandler list.Click, Sub() clicks += 1

        list.PerformClick()
        Assert.That(list.Checked, [Is].True)
        Assert.That(tree.Checked, [Is].False)
        Assert.That(outside.Checked, [Is].True)
        ' A checked group button takes no click until another one of its group is checked.
        list.PerformClick()
        ' A count of 1 means the second click raised no Click event.
        Assert.That(clicks, [Is].EqualTo(1))
        Assert.That(list.Checked, [Is].True)
        tree.PerformClick()
        Assert.That(list.Checked, [Is].False)
    End Sub

    <Test>
    Public Sub StickyButtonTogglesAndPlainButtonNeverChecks()
        Dim panel As New Panel
        ' Style 1 toggles on each click, and CheckStatus reads 1 while it is checked. Style 0
        ' raises Click every time but stays unchecked.
        Dim sticky = button(panel, 1), plain = button(panel, 0)
        sticky.PerformClick()
        Assert.That(sticky.Checked, [Is].True)
        Assert.That(sticky.CheckStatus, [Is].EqualTo(1))
        sticky.PerformClick()
        Assert.That(sticky.Checked, [Is].False)
        Dim clicks As Integer
        AddHandler plain.Click, Sub() clicks += 1
        plain.PerformClick()
        plain.PerformClick()
        Assert.That(clicks, [Is].EqualTo(2))
        Assert.That(plain.Checked, [Is].False)
    End Sub

    <Test>
    Public Sub SliderClampsToItsRangeAndRaisesValueScrollOnlyForTheMouse()
        ' Width 110 and Maximum 20; setting Value in code only clamps it and never raises
        ' ValueScroll.
        Dim slider As New TestSlider With {.Size = New Size(110, 20), .Maximum = 20}
        Dim scrolled As New List(Of Integer)
        AddHandler slider.ValueScroll, Sub(sender As Object) scrolled.Add(slider.Value)

        slider.Value = 50
        Assert.That(slider.Value, [Is].EqualTo(20))
        slider.Minimum = 5
        slider.Value = -3
        Assert.That(slider.Value, [Is].EqualTo(5))
        Assert.That(scrolled, [Is].Empty)

        ' The knob is 12 wide, so the track runs from 6 to 104: 55 is the middle.
        slider.Drag(55, 500)
        ' Minimum is 5 by now, so the middle of 5..20 is 12.5, shown as 13 at the press. x 500
        ' clamps to 20 on the move, and the release adds nothing.
        Assert.That(scrolled, [Is].EqualTo({13, 20}))
        slider.Sticky = True
        ' With Sticky set, the press at 6 reports the minimum 5, but after the release the value
        ' is 20 again and that change is reported too.
        slider.Drag(6)
        Assert.That(slider.Value, [Is].EqualTo(20))
        Assert.That(scrolled, [Is].EqualTo({13, 20, 5, 20}))
    End Sub

    <Test>
    Public Sub ActiveProgressBarReportsTheDraggedValue()
        ' Width 200 and Maximum 1000 make each pixel worth 5: x 100 gives 500 and x 150 gives 750.
        Dim bar As New TestProgressBar With {.Size = New Size(200, 8), .Maximum = 1000}
        Dim reports As New List(Of String)
        AddHandler bar.Progress, Sub(value As Integer, initial As Boolean) reports.Add(value & " " & initial)
        bar.Drag(100, 150)
        Assert.That(reports, [Is].Empty)
        bar.Active = True
        bar.Drag(100, 150)
        ' Only an active bar reports. The press comes first with initial True, the move follows
        ' with False, and the release reports nothing.
        Assert.That(reports, [Is].EqualTo({"500 True", "750 False"}))
        Assert.That(bar.Value, [Is].EqualTo(750))
    End Sub

    <Test>
    Public Sub TextBoxRaisesEnteredAndResetsOnlyWhenAllowed()
        Dim box As New TestTextBox With {.Text = "cam"}
        Dim raised As New List(Of String)
        AddHandler box.TextEntered, Sub() raised.Add("entered")
        AddHandler box.TextReset, Sub() raised.Add("reset")
        ' Enter raises TextEntered. Escape does nothing while AllowReset is off: the text stays
        ' and no event is raised.
        box.Key(Keys.Enter)
        box.Key(Keys.Escape)
        Assert.That(box.Text, [Is].EqualTo("cam"))
        box.AllowReset = True
        ' With AllowReset on, Escape clears the text and raises TextReset.
        box.Key(Keys.Escape)
        Assert.That(box.Text, [Is].EqualTo(""))
        Assert.That(raised, [Is].EqualTo({"entered", "reset"}))
    End Sub

    <Test>
    Public Sub FlowPanelPlacesVisibleControlsInTabOrder()
        Using form As New Form
            ' Placement trace: the first button sits at the margin (8,8), and the next x is 8+30+4
            ' = 42. A third button at 76 would end at 106, past the width of 100, so the row wraps
            ' to y 8+20+4 = 32.
            Dim panel As New SkinFlowPanel With {.Size = New Size(100, 200), .FlowMargin = New Size(8, 8), .FlowPadding = New Size(4, 4), .ExcludeHidden = True}
            Dim buttons = Enumerable.Range(0, 5).Select(Function(i) New SkinButton With {.TabIndex = i, .Size = New Size(30, 20)}).ToArray()
            ' Adding the buttons in reverse shows that placement follows TabIndex, not collection
            ' order.
            panel.Controls.AddRange(buttons.Reverse().ToArray())
            form.Controls.Add(panel)
            ' Visible reads false for every child of a form that is not shown, so the form is
            ' shown first and only the explicit hiding counts. The hidden button keeps whatever
            ' location it had.
            form.Show()
            buttons(1).Visible = False
            panel.Init()
            Assert.That(buttons.Select(Function(b) b.Location), [Is].EqualTo({
                New Point(8, 8), buttons(1).Location, New Point(42, 8), New Point(8, 32), New Point(42, 32)}))
        End Using
    End Sub

    ''' <summary>
    ''' Traces: at factor 1 the button's 10,10 becomes 10+4 and 10+28. At 1.5 it is scaled to 15,15
    ''' and width 108, plus a border of 6 and a caption of 42, giving 21,57. DPI-aware forms skip
    ''' the control scaling, giving 16,52.
    ''' </summary>
    <TestCase(1.0F, False, 72, 14, 38)>
    <TestCase(1.5F, False, 108, 21, 57)>
    <TestCase(1.5F, True, 72, 16, 52)>
    Public Sub SkinFormScalesByTheDpiFactorAndMovesItsControlsInsideTheBorder(factor As Single, aware As Boolean, width As Integer, x As Integer, y As Integer)
        ' The factors are shared, so the Finally block restores 1 for the other tests even when an
        ' assertion fails.
        Skin.monitordpixfactor = factor
        Skin.monitordpiyfactor = factor
        Try
            Using form As New TestForm(fSkin.FormStyle.Sizable, aware)
                Assert.That(form.button.Width, [Is].EqualTo(width))
                Assert.That(form.button.Location, [Is].EqualTo(New Point(x, y)))
                Dim side = CInt(4 * factor)
                Assert.That(form.ClientSize.Width, [Is].EqualTo(CInt(200 * If(aware, 1, factor)) + 2 * side))
                ' Capture (full screen) drops the caption and border and moves the controls back.
                form.UpdateBorderStyle(fSkin.FormStyle.Capture)
                Assert.That(form.top, [Is].EqualTo(0))
                ' For the aware case at 1.5 this gives (16-6, 52-42) = (10,10), the button's
                ' designed location.
                Assert.That(form.button.Location, [Is].EqualTo(New Point(x - side, y - CInt(28 * factor))))
            End Using
        Finally
            Skin.monitordpixfactor = 1
            Skin.monitordpiyfactor = 1
        End Try
    End Sub

    <Test>
    Public Sub SkinFormMovesAndClosesFromItsCaption()
        Using form As New TestForm(fSkin.FormStyle.Sizable, False)
            form.Show()
            ' Shown is raised through the message queue, so events are pumped before it is
            ' checked.
            Application.DoEvents()
            Assert.That(form.shownsender, [Is].SameAs(form))
            Assert.That(form.statuses, [Is].EqualTo({CInt(fSkin.FormStates.Loaded), 2}))
            form.Drag(New Point(60, 10), New Point(90, 30))
            ' Dragging the caption by (30,20) moves the form from (50,50) to (80,70).
            Assert.That(form.Location, [Is].EqualTo(New Point(80, 70)))
            ' The close button is the last 40 pixels of the caption, inside the border.
            Dim closer As New Point(form.Width - 10, 10)
            form.Drag(closer, closer)
            ' Closing completes only after the message queue is pumped, and then the load status
            ' reads Closed.
            Application.DoEvents()
            Assert.That(form.Visible, [Is].False)
            Assert.That(form.statuses(0), [Is].EqualTo(CInt(fSkin.FormStates.Closed)))
        End Using
    End Sub

    Private Class TestMenuTree
        Inherits SkinMenuTreeList
        Public Function Row(node As DevExpress.XtraTreeList.Nodes.TreeListNode) As Integer
            ' Scans rows top to bottom at x 60 and returns the first y whose hit test lands on the
            ' node; First throws if the node is not shown.
            Return Enumerable.Range(0, Height).First(Function(y) CalcHitInfo(New Point(60, y)).Node Is node)
        End Function
        Public Sub Click(node As DevExpress.XtraTreeList.Nodes.TreeListNode)
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, 60, Row(node), 0))
        End Sub
    End Class

    <Test>
    Public Sub MenuTreeFindsNodesByKeyAndReportsTheClickedNodesContext()
        Using form As New Form
            Dim tree As New TestMenuTree With {.Size = New Size(200, 200)}
            ' The single column is sorted ascending, which the row-order assertion below relies
            ' on.
            tree.Columns.Add(New DevExpress.XtraTreeList.Columns.TreeListColumn With {.VisibleIndex = 0, .Width = 180, .SortOrder = DevExpress.Data.ColumnSortOrder.Ascending})
            form.Controls.Add(tree)
            form.Show()
            Dim server = tree.AppendNode(New Object() {"North"}, Nothing, New NodeContext("s1", "server"))
            ' Each NodeContext carries a key and a sort value; Yard's 1 sorts before Gate's 2 even
            ' though Gate comes first by text.
            Dim gate = tree.AppendNode(New Object() {"Gate"}, server, New NodeContext("s1d1", 2))
            Dim yard = tree.AppendNode(New Object() {"Yard"}, server, New NodeContext("s1d2", 1))
            Dim clicked As New List(Of String)
            ' Expanded is read inside the handler, so the "+" signs show the toggle happens before
            ' NodeClicked is raised.
            AddHandler tree.NodeClicked, Sub(sender, context) clicked.Add(context.nodekey & If(context.node.Expanded, "+", "-"))

            tree.Click(server)
            Assert.That(tree.GetExpandedNodes("s1"), [Is].Empty)
            tree.Click(tree.FindNodeByNodeKey("s1d1", True))
            ' A click toggles the node before it is reported.
            Assert.That(clicked, [Is].EqualTo({"s1+", "s1d1+"}))
            ' Children sort by their sort value before their text.
            Assert.That(tree.Row(yard), [Is].LessThan(tree.Row(gate)))
            ' ClearNode removes the children but leaves the node itself findable by its key.
            tree.ClearNode(server)
            Assert.That(tree.FindNodeByNodeKey("s1d1", True), [Is].Null)
            Assert.That(tree.FindNodeByNodeKey("s1", True), [Is].SameAs(server))
        End Using
    End Sub

    <Test>
    Public Sub TransitionFadesToTheStopColourInEightSteps()
        Using form As New Form
            Dim label As New Label
            form.Controls.Add(label)
            form.Show()
            Dim transition As New Transition
            Dim colours As New List(Of Color)
            Dim id As Long
            ' The id is set through its argument, and this test expects 1 for the first
            ' transition.
            transition.RunColorTransition(id, label, Color.FromArgb(0, 0, 0), Color.FromArgb(200, 80, 16), Sub(c) colours.Add(c))
            Dim watch = Diagnostics.Stopwatch.StartNew()
            ' Messages are pumped while waiting, for at most five seconds, so the colour callbacks
            ' can run on this thread.
            Do While colours.Count < 8 AndAlso watch.ElapsedMilliseconds < 5000
                Application.DoEvents()
                Threading.Thread.Sleep(5)
            Loop
            ' A further pause and pump before counting makes an extra ninth callback fail the
            ' exact count.
            Threading.Thread.Sleep(100)
            Application.DoEvents()
            transition.Close()
            Assert.That(id, [Is].EqualTo(1L))
            Assert.That(colours.Count, [Is].EqualTo(8))
            ' The first step is one eighth of the way from black: 200/8, 80/8 and 16/8 give 25, 10
            ' and 2.
            Assert.That(colours(0), [Is].EqualTo(Color.FromArgb(25, 10, 2)))
            Assert.That(colours.Last(), [Is].EqualTo(Color.FromArgb(200, 80, 16)))
        End Using
    End Sub

End Class
