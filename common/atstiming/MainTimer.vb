Imports System.Threading

''' <summary>
''' The program's clock: relative timestamps in 100-ns units and a millisecond counter that wraps
''' at 2^32 like timeGetTime, both counted from the timer's creation; WaitExact sleeps a span to
''' the timer's resolution.
''' </summary>
Public Class MainTimer
    Private clock As Stopwatch
    Private resolution As Integer
    Private closed As Boolean

    Public Sub New(resolution As Integer)
        Me.resolution = If(resolution > 0, resolution, 1)
        clock = Stopwatch.StartNew()
    End Sub

    Public Function GetRelativeTimeStamp() As Long
        Return CLng(clock.ElapsedTicks * (10000000.0 / Stopwatch.Frequency))
    End Function

    Public Function GetTimeGetTime() As UInteger
        Return CUInt(clock.ElapsedMilliseconds And &HFFFFFFFFL)
    End Function

    ''' <summary>
    ''' Waits ms milliseconds: sleeps while more than one resolution step is left, then yields
    ''' until the span is over. Returns at once after Close.
    ''' </summary>
    Public Sub WaitExact(ms As Integer)
        Dim target As Long = clock.ElapsedTicks + CLng(ms * (Stopwatch.Frequency / 1000.0))
        Do While Not closed
            Dim left As Long = CLng((target - clock.ElapsedTicks) * 1000.0 / Stopwatch.Frequency)
            If left <= 0 Then Exit Do
            If left > 1 Then Thread.Sleep(CInt(Math.Min(left - 1, resolution))) Else Thread.Yield()
        Loop
    End Sub

    Public Sub Close()
        closed = True
    End Sub
End Class
