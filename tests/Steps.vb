Imports System.Windows.Forms
Imports NUnit.Framework
Imports atsobservercommon

''' <summary>Runs a program's window, as its Main opens it, through steps on its message loop.</summary>
Public Module Steps

    ' start runs the program until its window closes; the steps run on the message loop, one a
    ' tick (posted, so that a step's modal dialog lets the next step run); a step that returns
    ' False is tried again on the next tick, for 20 s at most. Then the window closes.
    Public Sub runform(Of T As Form)(start As Action, steps As Func(Of T, Boolean)())
        Dim failure As Exception = Nothing
        Dim current As Integer
        Dim posted As Boolean
        Dim since As Date = Date.Now
        Dim ticker As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler ticker.Tick,
            Sub()
                Dim window = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                If posted OrElse window Is Nothing OrElse Not window.Visible OrElse current > steps.Length Then Return
                posted = True
                window.BeginInvoke(
                    Sub()
                        posted = False
                        Dim index = current
                        current += 1
                        Try
                            If index = steps.Length Then
                                ticker.Stop()
                                window.Close()
                            ElseIf Not steps(index)(window) Then
                                current = index
                                If (Date.Now - since).TotalSeconds > 20 Then Throw New TimeoutException("step " & index)
                            Else
                                since = Date.Now
                            End If
                        Catch ex As Exception
                            failure = If(failure, ex)
                            current = steps.Length + 1
                            ticker.Stop()
                            ' a dialog left open would keep its modal loop running
                            For Each form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                                form.Close()
                            Next
                            ' the message loop of Main ends whatever the dialogs do, also when this
                            ' step ran in a dialog's
                            Application.ExitThread()
                            window.BeginInvoke(New Action(AddressOf window.Close))
                        End Try
                    End Sub)
            End Sub
        ticker.Start()
        start()
        ticker.Dispose()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ' Runs act on the open dialog of type T; False while there is none.
    Public Function ondialog(Of T As Form)(act As Action(Of T)) As Boolean
        Dim dialog = Application.OpenForms.OfType(Of T)().FirstOrDefault()
        If dialog Is Nothing OrElse Not dialog.Visible Then Return False
        act(dialog)
        Return True
    End Function

    ' Runs answer on the message loop every 50 ms until it returns True: the answer to a dialog that
    ' the caller opens next, which holds the thread.
    Public Sub answerwhen(answer As Func(Of Boolean))
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   If answer() Then timer.Dispose() Else timer.Start()
                               End Sub
        timer.Start()
    End Sub

    ' Answers the open dialog of Windows Forms itself (file or print dialog), a file name typed
    ' into a file dialog.
    Public Function answerdialog(Optional file As String = Nothing) As Boolean
        Dim dialog = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.GetType().Assembly Is GetType(Form).Assembly)
        If dialog Is Nothing OrElse Not dialog.Visible Then Return False
        If file IsNot Nothing Then
            Dim boxes As New List(Of Control) From {dialog}
            For n = 0 To Integer.MaxValue
                If n = boxes.Count Then Exit For
                boxes.AddRange(boxes(n).Controls.Cast(Of Control)())
            Next
            boxes.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
        End If
        dialog.AcceptButton.PerformClick()
        Return True
    End Function

    ' A user's mouse or drag on a control: its protected On... method with the event's arguments.
    Public Sub raise(control As Control, method As String, e As EventArgs)
        control.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    ' A press, move or release of a mouse button at x, y.
    Public Sub mouse(control As Control, method As String, x As Integer, y As Integer, Optional button As MouseButtons = MouseButtons.Left, Optional clicks As Integer = 1)
        raise(control, method, New MouseEventArgs(button, clicks, x, y, 0))
    End Sub

    ' Answers the open message box, whose text holds contains; False while there is none.
    Public Function answermessage(contains As String) As Boolean
        Return ondialog(Of fMessageBox)(Sub(d)
                                           Assert.That(d.Controls.Find("messagelabel", True)(0).Text, Does.Contain(contains))
                                           d.AcceptButton.PerformClick()
                                       End Sub)
    End Function

End Module
