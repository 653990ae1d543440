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

    ' Answers the open message box, whose text holds contains; False while there is none.
    Public Function answermessage(contains As String) As Boolean
        Return ondialog(Of fMessageBox)(Sub(d)
                                           Assert.That(d.Controls.Find("messagelabel", True)(0).Text, Does.Contain(contains))
                                           d.AcceptButton.PerformClick()
                                       End Sub)
    End Function

End Module
