Imports System.Windows.Forms
Imports atscommon
Imports DevExpress.XtraGrid
Imports NUnit.Framework

<TestFixture>
Public Class ObserverDialogsTests

    ' Runs act on the first open form of type T once the modal loop of the dialog runs.
    Private Shared Sub whenshown(Of T As Form)(act As Action(Of T))
        ' A Windows Forms timer ticks on the UI thread, so its Tick still runs inside the dialog's
        ' modal loop and can touch the dialog's controls directly.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                   ' A form can be listed in OpenForms before it is shown, so
                                   ' polling at the next tick waits until it is visible.
                                   If dialog Is Nothing OrElse Not dialog.Visible Then Exit Sub
                                   ' Disposing before act stops later ticks from acting a second
                                   ' time, for example while act's click is still closing the
                                   ' dialog.
                                   timer.Dispose()
                                   act(dialog)
                               End Sub
        timer.Start()
    End Sub

    Private Shared Function ask(act As Action(Of atsobservercommon.fInputBox)) As String
        ' The timer must be armed before InputBox is called, because InputBox blocks until the
        ' dialog closes.
        whenshown(act)
        Return atsobservercommon.ats.InputBox(Nothing, "Password", "", "title", "old", 50, Nothing, True, "*"c)
    End Function

    <Test>
    Public Sub InputBoxReturnsTheTypedTextOrNothingWhenCancelled()
        Dim typed = ask(Sub(d)
                            d.Controls.Find("inputtext", True)(0).Text = "secret"
                            d.AcceptButton.PerformClick()
                        End Sub)
        Assert.That(typed, [Is].EqualTo("secret"))
        ' Cancel gives Nothing, not an empty string.
        Assert.That(ask(Sub(d) d.CancelButton.PerformClick()), [Is].Null)
    End Sub

    <Test>
    Public Sub MessageBoxClosedWithoutAnswerAnswersLikeItsLastButton()
        whenshown(Of atsobservercommon.fMessageBox)(Sub(d) d.Close())
        Assert.That(atsobservercommon.ats.MessageBox(Nothing, "Delete?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "title"), [Is].EqualTo(MsgBoxResult.No))
        ' With No passed as the last argument, the accept button answers No.
        whenshown(Of atsobservercommon.fMessageBox)(Sub(d) d.AcceptButton.PerformClick())
        Assert.That(atsobservercommon.galvefen.MessageBox(Nothing, "Delete?", MsgBoxStyle.YesNo, "title", MsgBoxResult.No), [Is].EqualTo(MsgBoxResult.No))
    End Sub

    <Test>
    Public Sub SkinGridHelperReportsTheSelectedRowsOfABoundGrid()
        Dim table As New GridData.EXPORTDataTable
        For Each name In {"a", "b", "c"}
            Dim row = table.NewEXPORTRow()
            row.name = name
            table.AddEXPORTRow(row)
        Next
        Using form As New Form
            Dim control As New GridControl With {.Dock = DockStyle.Fill}
            Dim view As New telmevia.SkinGridView
            view.Columns.Add(New Columns.GridColumn With {.FieldName = "name", .Visible = True, .VisibleIndex = 0})
            control.MainView = view
            control.DataSource = table
            form.Controls.Add(control)
            form.Show()
            ' DoEvents lets the shown form create the grid and bind the table before any row is
            ' focused.
            Application.DoEvents()

            Dim one As New atsobservercommon.SkinGridHelper(Of GridData.EXPORTRow)(view, False, atsobservercommon.SkinGridStyle.Normal)
            Dim changes As Integer
            AddHandler one.SelectionChanged, Sub() changes += 1
            ' In single mode, focusing row 1 selects "b" and raises SelectionChanged exactly once.
            view.FocusedRowHandle = 1
            Assert.That(one.GetSingleSelectedRow.name, [Is].EqualTo("b"))
            Assert.That(changes, [Is].EqualTo(1))

            ' A second helper is attached to the same view in multiple mode. The focused row 0 and
            ' the added row 2 both count as selected.
            Dim multiple As New atsobservercommon.SkinGridHelper(Of GridData.EXPORTRow)(view, True, atsobservercommon.SkinGridStyle.Light)
            view.FocusedRowHandle = 0
            view.SelectRow(2)
            Assert.That(multiple.GetAllSelectedRows().Select(Function(r) r.name), [Is].EqualTo({"a", "c"}))
            ' With two rows selected there is no single row, so the result is Nothing.
            Assert.That(multiple.GetSingleSelectedRow, [Is].Null)
        End Using
    End Sub

End Class
