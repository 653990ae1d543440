Imports System.Threading

''' <summary>
''' The media clock: it calls the registered invokers on its own thread once per resolution
''' period (milliseconds); an invoker registered with repeat False is called once.
''' </summary>
Public Class cMediaTimer

    Private resolution As Integer = 10
    Private invokers As New Dictionary(Of Integer, Tuple(Of Action, Boolean))
    Private lastcontext As Integer
    Private clockthread As Thread
    Private closed As Boolean

    Public Sub SetMediaResolution(milliseconds As Integer)
        resolution = Math.Max(1, milliseconds)
    End Sub

    ''' <summary>Returns the context that unregisters the invoker; owner and state are not used.</summary>
    Public Function RegisterMediaInvoker2(owner As Object, invoker As Action, state As Object, repeat As Boolean) As Integer
        SyncLock invokers
            lastcontext += 1
            invokers.Add(lastcontext, Tuple.Create(invoker, repeat))
            If clockthread Is Nothing Then
                clockthread = New Thread(AddressOf clockwork) With {.IsBackground = True}
                clockthread.Start()
            End If
            Return lastcontext
        End SyncLock
    End Function

    Public Sub UnregisterMediaInvoker2(context As Integer)
        SyncLock invokers
            invokers.Remove(context)
        End SyncLock
    End Sub

    Public Sub Close()
        SyncLock invokers
            invokers.Clear()
            closed = True
        End SyncLock
    End Sub

    Private Sub clockwork()
        Do
            Thread.Sleep(resolution)
            Dim due As KeyValuePair(Of Integer, Tuple(Of Action, Boolean))()
            SyncLock invokers
                If closed Then Return
                due = invokers.ToArray()
                For Each entry In due
                    If Not entry.Value.Item2 Then invokers.Remove(entry.Key)
                Next
            End SyncLock
            For Each entry In due
                entry.Value.Item1.Invoke()
            Next
        Loop
    End Sub

End Class
