' Draws a horizontally scrolling timeline of recording coverage in 1, 4 or 9 stacked rows: grey
' slots where media exists and red slots where events accompany it. SetRow filters record rows for
' one device and queues a thread-pool worker that expands them into half-minute bit arrays. The
' worker marshals the result back to the UI thread, where a per-row generation counter discards
' results made stale by a later SetRow or Clear. Painting centres the view on AbsoluteTime over a
' width-dependent span of the chosen resolution, snaps grid marks with findnearestdate and asks
' containsmedia how to colour each slot. The mouse wheel steps through eight resolutions, and a
' left-button drag shifts the time and raises AbsoluteTimeChanged.
Imports System.Threading

Public Class ucRecStatViewer

    ''' <summary>
    ''' Size of the per-row arrays; SetMode only ever selects 1, 4 or 9 rows.
    ''' </summary>
    Private Const MAXMODE As Integer = 9
    ''' <summary>
    ''' Seconds covered by one bit of the buffers: 86400 / 30 = 2880 slots per day, 120 per hour. It
    ''' is also the finest wheel resolution and the half-minute snap point in findnearestdate.
    ''' </summary>
    Private Const SUBATOMDIVISOR As Integer = 30
    ''' <summary>
    ''' Bounds for dragging: a drag that would move the centre time outside this range is ignored.
    ''' </summary>
    Private Const MINDATE As Date = #1/1/2000#
    Private Const MAXDATE As Date = #1/1/5000#

    ''' <summary>
    ''' absolutetimeproperty is the instant drawn at the horizontal centre of the control; it starts
    ''' at construction time.
    ''' </summary>
    Private absolutetimeproperty As Date = Now, basecolorproperty As Color
    Private resolutiontimespan As TimeSpan, resolutionindex As Integer
    ''' <summary>
    ''' barbasewidth is the divisor of the width in updateresolution; barlineheight is the grid-line
    ''' length set on handle creation; barheightfix and barspacerfix are the row height and gap
    ''' chosen by SetMode.
    ''' </summary>
    Private barbasewidth As Integer, barlineheight As Integer, barheightfix As Integer, barspacerfix As Integer
    Private dateformat As String

    ''' <summary>
    ''' intervals is how many resolution intervals fit the width, possibly fractional;
    ''' intervalbarwidth is the pixel width of one drawn slot, and zero makes OnSizeChanged skip its
    ''' update.
    ''' </summary>
    Private intervals As Double, intervalbarcount As Integer, intervalbarwidth As Integer
    ''' <summary>
    ''' bigresolution is half the visible span, so the view runs from AbsoluteTime minus
    ''' bigresolution to AbsoluteTime plus bigresolution; smallresolution is the time covered by one
    ''' slot of intervalbarwidth pixels.
    ''' </summary>
    Private bigresolution As TimeSpan, smallresolution As TimeSpan

    'mouse handler stuff
    Private secondsperpixel As Double, mouseshiftactive As Boolean, mouseshiftreference As Integer
    ''' <summary>
    ''' Raised only by a left-button drag; setting AbsoluteTime from code does not raise it.
    ''' </summary>
    Public Event AbsoluteTimeChanged(ByVal absolutetime As Date)

    ''' <summary>
    ''' storedcontext(i) is a generation counter for row i, bumped by SetRow and Clear; a queued
    ''' result carries the value current when it was queued and showstatunit drops it if the counter
    ''' has moved on. storedstatistics(i) holds the last accepted result for row i, or Nothing.
    ''' </summary>
    Private storedmode As Integer, storedstatistics(MAXMODE - 1) As cStatUnit, storedcontext(MAXMODE - 1) As Long
    ''' <summary>
    ''' One row's expanded coverage, built entirely on a worker thread and then installed by the UI
    ''' thread as a single reference swap.
    ''' </summary>
    Private Class cStatUnit
        ' internal class only used to pass the Statistic to the control (threaded operations)
        Public firstday As Integer '       day (no hour information)
        ''' <summary>
        ''' firstday and lastday use the packed year/month/day layout decoded by getdaydate, taken
        ''' from the first and last input rows.
        ''' </summary>
        Public lastday As Integer '        day (no hour information)
        ''' <summary>
        ''' Inclusive number of calendar days from firstday to lastday; each buffer has daycount *
        ''' 2880 bits.
        ''' </summary>
        Public daycount As Integer
        ''' <summary>
        ''' Bit index is whole days since firstday * 2880 + hour * 120 + half-minute within the
        ''' hour; a set bit means media in that 30 seconds.
        ''' </summary>
        Public mediabuffer As BitArray '   bit array of media, 2880 bits for each day
        ''' <summary>
        ''' Same indexing as mediabuffer; a bit is set only for extended rows whose slot is marked
        ''' as an event.
        ''' </summary>
        Public eventbuffer As BitArray '   bit array of events, 2880 bits for each day
        ''' <summary>
        ''' When present and not local, painting converts each slot time through it before looking
        ''' up the buffers.
        ''' </summary>
        Public timezoneinfo As atscommon.cTimeZoneInfo
    End Class

    ''' <summary>
    ''' Carries the worker's input together with the row index and generation needed to validate the
    ''' result later.
    ''' </summary>
    Private Class cStatState
        ' internal class only used to pass the context to the thread (so when the callback ends the control knows which context/callback is)
        Public index As Integer
        ''' <summary>
        ''' Snapshot of storedcontext(index) at queue time.
        ''' </summary>
        Public context As Long
        ''' <summary>
        ''' Only the rows of the selected device, in input order; the worker takes the first and
        ''' last element as the day range, so rows are expected in ascending day order.
        ''' </summary>
        Public localrows As atsobservercommon.galvefen.cRecordRow()
        Public timezoneinfo As atscommon.cTimeZoneInfo
    End Class

    ''' <summary>
    ''' Lets BeginInvoke run showstatunit on the UI thread with the worker's state and result.
    ''' </summary>
    Private Delegate Sub ShowStatDelegate(ByVal statstate As cStatState, ByVal statunit As cStatUnit)

#Region " Public Interface "

    ''' <summary>
    ''' Starts with one row and a 10-minute resolution; updateresolution is not run here, so span
    ''' and pixel rate stay unset until SetResolution or a resize with a nonzero intervalbarwidth.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        Me.SetMode(1)
        Me.initfromtimespan(System.TimeSpan.FromMinutes(10))
        Me.setstyleforcustomredraw()

    End Sub

    Public Property AbsoluteTime() As Date
        Get
            Return absolutetimeproperty
        End Get
        Set(ByVal value As Date)
            ' Repaints synchronously but raises no AbsoluteTimeChanged, so a caller syncing this
            ' value from outside gets no echo back.
            absolutetimeproperty = value
            Me.Refresh()
        End Set
    End Property

    Public Property BaseColor() As Color
        Get
            Return basecolorproperty
        End Get
        Set(ByVal value As Color)
            basecolorproperty = value
            Me.Refresh()
        End Set
    End Property

    Public Function GetResolution() As TimeSpan
        Return Me.resolutiontimespan
    End Function

    Public Function GetResolutionIndex() As Integer
        Return Me.resolutionindex
    End Function

    ''' <summary>
    ''' initfromtimespan runs first so updateresolution recomputes the visible span and seconds per
    ''' pixel from the new resolution before the repaint.
    ''' </summary>
    Public Sub SetResolution(ByVal resolution As TimeSpan)
        Me.initfromtimespan(resolution)
        Me.updateresolution()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Drops every row and bumps every generation, so worker results still in flight are discarded
    ''' when they arrive.
    ''' </summary>
    Public Sub Clear()
        Dim index As Integer
        For index = 0 To MAXMODE - 1
            storedstatistics(index) = Nothing
            storedcontext(index) += 1
        Next
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Mode 1 gives one row, any mode up to 4 (including zero or negative) gives four, and anything
    ''' larger gives nine. Row height and gap are fixed per layout and, when monitordpixfactor is
    ''' positive, scaled by monitordpiyfactor and truncated. No repaint happens here, and stored
    ''' rows beyond the new count are kept but not drawn.
    ''' </summary>
    Public Sub SetMode(ByVal mode As Integer)
        If mode = 1 Then
            storedmode = 1
        ElseIf mode <= 4 Then
            storedmode = 4
        Else
            storedmode = 9
        End If
        Select Case storedmode
            Case 1
                barspacerfix = 36
                barheightfix = 20
                If atsobservercommon.galvefen.monitordpixfactor > 0 Then
                    barspacerfix = CInt(Int(36 * atsobservercommon.galvefen.monitordpiyfactor))
                    barheightfix = CInt(Int(20 * atsobservercommon.galvefen.monitordpiyfactor))
                End If
            Case 4
                barspacerfix = 5
                barheightfix = 17
                If atsobservercommon.galvefen.monitordpixfactor > 0 Then
                    barspacerfix = CInt(Int(5 * atsobservercommon.galvefen.monitordpiyfactor))
                    barheightfix = CInt(Int(17 * atsobservercommon.galvefen.monitordpiyfactor))
                End If
            Case 9
                barspacerfix = 2
                barheightfix = 8
                If atsobservercommon.galvefen.monitordpixfactor > 0 Then
                    barspacerfix = CInt(Int(2 * atsobservercommon.galvefen.monitordpiyfactor))
                    barheightfix = CInt(Int(8 * atsobservercommon.galvefen.monitordpiyfactor))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Uses the same layout as painting, where row i's top is spacer * (i + 1) + height * i.
    ''' Example: four rows, spacer 5, height 17, index 1 gives 10 + 17 + 8.5 = 35.5, which CInt
    ''' rounds to the even 36. An index at or past the row count returns -1.
    ''' </summary>
    Public Function GetCenterY(ByVal index As Integer) As Integer
        ' it could seem strange to return a value, since the purpose of the control is viewing..
        'but seems useful for external sync with lists
        Select Case storedmode
            Case 1, 4, 9
                If index >= storedmode Then Return -1
                Return CInt(Me.barspacerfix * (index + 1) + Me.barheightfix * index + Me.barheightfix / 2)
            Case Else
                Return -1
        End Select
    End Function

    Public Sub SetRow(ByVal index As Integer, ByVal recordrows() As atsobservercommon.galvefen.cRecordRow, ByVal deviceidtotake As Short, ByVal timezoneinfo As atscommon.cTimeZoneInfo)
        Dim localrows() As atsobservercommon.galvefen.cRecordRow
        Dim rowindex As Integer, newrowindex As Integer
        Dim statestate As cStatState
        ' The generation is bumped before any early exit, so even a null, empty or unmatched call
        ' cancels a pending result for this row while the currently shown statistic stays.
        storedcontext(index) += 1
        If recordrows Is Nothing Then Exit Sub
        If UBound(recordrows) = -1 Then Exit Sub

        ' Sized for the worst case, then shrunk to the match count; with no match, ReDim Preserve
        ' to -1 leaves an empty array that the next check catches.
        ReDim localrows(UBound(recordrows))
        For rowindex = 0 To UBound(recordrows)
            If recordrows(rowindex).deviceid = deviceidtotake Then
                localrows(newrowindex) = recordrows(rowindex)
                newrowindex += 1
            End If
        Next
        ReDim Preserve localrows(newrowindex - 1)

        If UBound(localrows) = -1 Then Exit Sub

        statestate = New cStatState()
        statestate.index = index
        statestate.context = storedcontext(index)
        statestate.localrows = localrows
        statestate.timezoneinfo = timezoneinfo

        ' The expansion runs on a pool thread, and the control is updated only through BeginInvoke
        ' in updatestatunit.
        ThreadPool.QueueUserWorkItem(AddressOf Me.updatestatunit, statestate)

    End Sub


#End Region

#Region " Overrides "

    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        MyBase.OnHandleCreated(e)

        ' should be designed according to dpi factor and target resolution
        Me.barlineheight = 92

        ' Grid-line length gets the same DPI scaling rule as the row sizes in SetMode.
        If atsobservercommon.galvefen.monitordpixfactor > 0 Then Me.barlineheight = CInt(Int(92 * atsobservercommon.galvefen.monitordpiyfactor))

    End Sub


    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        MyBase.OnSizeChanged(e)
        ' Skipped until intervalbarwidth is nonzero; after that, a width change alters intervals
        ' and the pixel rate, and the repaint is deferred.
        If Me.intervalbarwidth = 0 Then Exit Sub
        Me.updateresolution()
        Me.Invalidate()
    End Sub

#End Region


    ''' <summary>
    ''' Runs on a pool thread: it builds the bit buffers for one row, then posts them to the UI
    ''' thread.
    ''' </summary>
    Private Sub updatestatunit(ByVal state As Object)
        Dim statestate As cStatState, statunit As cStatUnit
        Dim hour As Integer
        Dim valueex As String, bvalue As Byte
        Dim value As UInteger
        Dim [event] As Boolean, [media] As Boolean
        Dim firstdaydate As Date, lastdaydate As Date, daydate As Date, firstoffset As Integer
        statestate = DirectCast(state, cStatState)

        statunit = New cStatUnit()
        statunit.timezoneinfo = statestate.timezoneinfo
        statunit.firstday = statestate.localrows(0).day
        statunit.lastday = statestate.localrows(UBound(statestate.localrows)).day

        firstdaydate = Me.getdaydate(statunit.firstday)
        lastdaydate = Me.getdaydate(statunit.lastday)

        ' Inclusive: a first and last row on the same day gives 1.
        Dim daycount As Integer = CInt((lastdaydate.Subtract(firstdaydate).TotalDays) + 1)

        statunit.daycount = daycount
        ' 24 * 60 * 2 = 2880 half-minute bits per day.
        statunit.mediabuffer = New BitArray(CInt(daycount * 24 * 60 * 2))
        statunit.eventbuffer = New BitArray(CInt(daycount * 24 * 60 * 2))

        Dim rowindex As Integer, hourindex As Integer, miniminute As Integer
        For rowindex = 0 To UBound(statestate.localrows)
            daydate = Me.getdaydate(statestate.localrows(rowindex).day)
            ' Bit offset of this row's midnight; a later row for the same day overwrites the
            ' earlier one's bits.
            firstoffset = CInt((daydate.Subtract(firstdaydate).TotalDays) * 24 * 60 * 2)
            For hourindex = 0 To 23
                For miniminute = 0 To 119

                    ' Extended rows hold one hex digit per minute. The low two bits describe the
                    ' first half-minute and the bits above them the second; any bit in a pair
                    ' means media, and its bit 1 means event. Example: digit 6 gives 6 And 3 = 2
                    ' for the first half (media and event) and 6 >> 2 = 1 for the second (media
                    ' only).
                    If statestate.localrows(rowindex).isextended Then
                        hour = CInt(Int(miniminute / 2))
                        valueex = statestate.localrows(rowindex).hoursex(hourindex)(hour)
                        bvalue = Byte.Parse(valueex, System.Globalization.NumberStyles.AllowHexSpecifier)
                        If miniminute Mod 2 = 0 Then
                            bvalue = bvalue And CByte(3)
                        Else
                            bvalue = bvalue >> 2
                        End If
                        [media] = bvalue > 0
                        [event] = (bvalue >> 1) > 0
                    Else
                        ' Plain rows hold one bitmask per hour where bit n covers two minutes,
                        ' that is slots 4n to 4n + 3, using bits 0 to 29; these rows never carry
                        ' events.
                        hour = CInt(Int(miniminute / 4))
                        value = statestate.localrows(rowindex).hours(hourindex)
                        value = value And CUInt(1 << hour)
                        [media] = value > 0
                        [event] = False
                    End If

                    statunit.mediabuffer(CInt(firstoffset + hourindex * 60 * 2 + miniminute)) = [media]
                    statunit.eventbuffer(CInt(firstoffset + hourindex * 60 * 2 + miniminute)) = [event]
                Next
            Next
        Next

        Try
            ' Posts without waiting; the generation check happens on the UI thread.
            Me.BeginInvoke(New ShowStatDelegate(AddressOf Me.showstatunit), New Object() {statestate, statunit})
        Catch ex As InvalidOperationException
            ' The control has no handle yet or has been disposed, so the result is dropped.
        End Try

    End Sub


    Private Sub showstatunit(ByVal statstate As cStatState, ByVal statunit As cStatUnit)
        ' Accepting replaces the whole reference, so painting never sees a half-filled unit.
        If statstate.context < Me.storedcontext(statstate.index) Then Exit Sub 'we got a delayed callback
        Me.storedstatistics(statstate.index) = statunit
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Example: width 600, barbasewidth 100 and a 10-minute resolution give intervals 6,
    ''' bigresolution 30 minutes (half of the 60 visible) and secondsperpixel 3600 / 600 = 6.
    ''' </summary>
    Private Sub updateresolution()
        ' called when something changed on bounds: so width and resolutiontime..
        Me.intervals = Me.Width / Me.barbasewidth
        Me.bigresolution = System.TimeSpan.FromMinutes(intervals / 2 * Me.resolutiontimespan.TotalMinutes)
        Me.secondsperpixel = (Me.bigresolution.TotalSeconds * 2) / Me.Width
    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseWheel(e)
        If e.Delta = 0 Then Exit Sub
        Dim newresolutionindex As Integer, newtimespan As TimeSpan

        ' A negative delta (wheel down) moves to a coarser resolution and a positive delta to a
        ' finer one, stopping at indexes 7 and 0.
        If e.Delta < 0 Then
            If Me.resolutionindex = 7 Then Exit Sub
            newresolutionindex = Me.resolutionindex + 1
        End If
        If e.Delta > 0 Then
            If Me.resolutionindex = 0 Then Exit Sub
            newresolutionindex = Me.resolutionindex - 1
        End If

        ' Index 0 to 7 maps to 30 s, 2 min, 10 min, 1 h, 6 h, 12 h, 1 day and 7 days, the same
        ' spans findnearestdate handles.
        Select Case newresolutionindex
            Case 0 : newtimespan = New TimeSpan(0, 0, SUBATOMDIVISOR)
            Case 1 : newtimespan = New TimeSpan(0, 2, 0)
            Case 2 : newtimespan = New TimeSpan(0, 10, 0)
            Case 3 : newtimespan = New TimeSpan(1, 0, 0)
            Case 4 : newtimespan = New TimeSpan(6, 0, 0)
            Case 5 : newtimespan = New TimeSpan(12, 0, 0)
            Case 6 : newtimespan = New TimeSpan(1, 0, 0, 0)
            Case 7 : newtimespan = New TimeSpan(7, 0, 0, 0)
        End Select

        Me.SetResolution(newtimespan)

    End Sub

    ''' <summary>
    ''' Paints in three passes: dark row strips, coloured slots per row, then grid lines with labels
    ''' and the centre marker.
    ''' </summary>
    Private Sub custompaint(ByVal e As PaintEventArgs)

        ' prepare the ground...
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighSpeed
        e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighSpeed
        Dim currdate As Date, ypos As Integer, mygradient As Drawing2D.LinearGradientBrush, barrect As Rectangle
        Dim startcolor As Color = Color.FromArgb(48, 48, 48), endcolor As Color = Color.FromArgb(32, 32, 32), index As Integer
        Dim currdate2 As Date

        ' paint background of bars (if black reduced in space a line can be peek the base color)
        ypos = Me.barspacerfix
        ' Dark strips are drawn for every visible row whether or not its data has arrived.
        For index = 0 To Me.storedmode - 1
            barrect = New Rectangle(0, ypos, Me.intervalbarwidth, Me.barheightfix)
            mygradient = New Drawing2D.LinearGradientBrush(barrect, endcolor, startcolor, Drawing2D.LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(mygradient, 0, ypos, Me.Width, Me.barheightfix)
            ypos += Me.barheightfix + Me.barspacerfix
            mygradient.Dispose()
        Next

        ' calculate first day of view
        currdate = Me.findnearestdate(Me.absolutetimeproperty.Subtract(Me.bigresolution)) ' last big bar timestamp
        currdate2 = currdate
        Dim startingoffset As TimeSpan = currdate.Subtract(absolutetimeproperty.Subtract(Me.bigresolution))

        ' startingoffset goes from 0 to resolutiontimespan
        Dim barbasewidthcomputable As Double = Me.Width / intervals
        ' Pixel position of that first mark. Example: 600 px wide, bigresolution 30 minutes, mark
        ' 4 minutes after the left edge gives 600 * 240 / 3600 = 40 px.
        Dim startingoffsetx As Double = Me.Width * (startingoffset.TotalSeconds / (bigresolution.TotalSeconds * 2))
        ' startingoffsetx goes from 0 to barbasewidth

        ' find the current day (coordinate) 
        Dim startpos As Integer = CInt(startingoffsetx)
        ' Steps back from the first mark one slot at a time until at or left of the edge, keeping
        ' currdate2 in step with startpos so slot boundaries line up with grid marks.
        While startpos > 0
            currdate2 = currdate2.Subtract(Me.smallresolution)
            startpos -= Me.intervalbarwidth
        End While
        ' since smallresolution is a subdivision of bigresolution loop cannot be infinite
        ' when startpos becomes <= 0 [startpos any time a multiple of barbasewidth)   stops

        Dim currdate2init As Date = currdate2, startposinit As Integer = startpos
        Dim currdate2end As Date, slotdate As Date

        ypos = Me.barspacerfix
        startcolor = basecolorproperty
        endcolor = telmevia.mMaster.METALCOLORS.SILVERMETAL
        For index = 0 To Me.storedmode - 1
            ' setup state-dependent brushes (and rectangles)
            barrect = New Rectangle(0, ypos, Me.intervalbarwidth, Me.barheightfix)
            mygradient = New Drawing2D.LinearGradientBrush(barrect, endcolor, startcolor, Drawing2D.LinearGradientMode.Vertical)

            barrect = New Rectangle(0, ypos, Me.intervalbarwidth, Me.barheightfix)
            Dim mygradientred As New Drawing2D.LinearGradientBrush(barrect, Color.LightCoral, Color.Red, Drawing2D.LinearGradientMode.Vertical)

            currdate2 = currdate2init
            startpos = startposinit

            If Me.storedstatistics(index) IsNot Nothing Then
                'someves it gets null since paint is meant to work even during loading
                'while, once initialiezd, event if changes occour and not yet reloaded it stays != null (the not updated statistic)
                Dim usetimezone As Boolean = False
                If Me.storedstatistics(index).timezoneinfo IsNot Nothing Then
                    If Not Me.storedstatistics(index).timezoneinfo.IsLocal Then
                        usetimezone = True
                    End If
                End If

                ' Draws at least one slot, then continues left to right until the right edge is
                ' passed.
                Do

                    ' for each minute slot
                    slotdate = currdate2
                    ' The lookup uses the converted time, while the slot position on screen stays
                    ' in local time.
                    If usetimezone Then slotdate = Me.storedstatistics(index).timezoneinfo.FromLocaltoTimeZone(slotdate)

                    currdate2end = slotdate.Add(Me.smallresolution)
                    ' containsmedia returns 0 (leave dark), 1 (media, base-colour gradient) or 2
                    ' (media with events, red gradient).
                    Select Case Me.containsmedia(index, slotdate, currdate2end)
                        Case 0 ' nothing
                        Case 1 ' grey
                            e.Graphics.FillRectangle(mygradient, startpos, ypos, Me.intervalbarwidth, Me.barheightfix)
                        Case 2 ' red
                            e.Graphics.FillRectangle(mygradientred, startpos, ypos, Me.intervalbarwidth, Me.barheightfix)
                    End Select
                    currdate2 = currdate2.Add(Me.smallresolution)
                    startpos += Me.intervalbarwidth

                Loop While startpos < Me.Width
            End If

            ypos += Me.barheightfix + Me.barspacerfix
            mygradient.Dispose()
            mygradientred.Dispose()
        Next

        ' draw the lines
        ypos = 0
        Dim yposmaxcancellightness As Integer = Me.barlineheight - 1 ' cancel light is confusing when image is low res
        Dim lineformat As New StringFormat()
        lineformat.Alignment = StringAlignment.Center
        lineformat.LineAlignment = StringAlignment.Far
        ' Rounding intervals up yields enough marks to cover the width; each label is the mark's
        ' time formatted with dateformat, stepping by one resolution.
        For index = 0 To CInt(Math.Ceiling(intervals)) - 1
            startpos = CInt(startingoffsetx + index * barbasewidthcomputable)
            e.Graphics.DrawLine(Pens.Gray, startpos, ypos, startpos, yposmaxcancellightness)
            Dim daytext As String = Format(currdate, Me.dateformat)
            ' Far line alignment with y = Height + 1 bottom-aligns the label at the control's
            ' lower edge, centred on its grid line.
            e.Graphics.DrawString(daytext, Me.formatholder.Font, Brushes.WhiteSmoke, startpos, Me.Height + 1, lineformat)
            currdate = currdate.Add(Me.resolutiontimespan)
        Next

        lineformat.Dispose()

        ' draw line in the middle of the view
        startpos = CInt(Me.Width / 2)
        e.Graphics.DrawLine(Pens.White, startpos, ypos, startpos, yposmaxcancellightness)

    End Sub

    ''' <summary>
    ''' Turns a time range into a range of buffer slots, then counts media and event bits inside the
    ''' stored buffers.
    ''' </summary>
    Private Function containsmedia(ByVal index As Integer, ByVal firstdate As Date, ByVal lastdate As Date) As Integer
        ' criteria: 
        '  0 = no media
        '  1 = media only
        '  2 = media with events
        If Me.storedstatistics(index) Is Nothing Then Return 0
        Dim [event] As Integer
        Dim [media] As Integer
        Dim pixelstorevision As Integer
        Dim startdate As Date = Me.getdaydate(Me.storedstatistics(index).firstday)
        Dim firstday As Integer, firsthour As Integer, firstsubatom As Integer
        Dim totalsubatoms As Integer
        getatomicvalues(firstdate, firstday, firsthour, firstsubatom)
        Dim date2 As Date = New DateTime(firstdate.Year, firstdate.Month, firstdate.Day)
        ' Whole days from the statistic's first day * 2880, plus hour * 120, plus the half-minute
        ' within the hour; offsets before the buffer or past its end are skipped in the loop
        ' below.
        Dim firstoffset As Integer = CInt(((date2.Subtract(startdate).TotalDays) * 24 * 60 * 2) + (firsthour * 60 * 2) + firstsubatom)
        Dim intervaltimespan As Integer = CInt(Int(lastdate.Subtract(firstdate).TotalSeconds))
        ' A range shorter than 30 seconds is treated as one slot.
        If intervaltimespan < SUBATOMDIVISOR Then intervaltimespan = SUBATOMDIVISOR
        ' Example: a 10-minute slot is 600 s / 30 = 20 slots, from firstoffset to firstoffset +
        ' 19.
        Dim lastoffset As Integer = CInt(firstoffset + intervaltimespan / 30 - 1)
        Dim maxbuffersize As Integer = Me.storedstatistics(index).mediabuffer.Length
        Dim sampleindex As Integer
        For sampleindex = firstoffset To lastoffset
            If (sampleindex >= 0) And (sampleindex < maxbuffersize) Then
                If Me.storedstatistics(index).mediabuffer(sampleindex) Then
                    [media] = [media] + 1
                End If
                If Me.storedstatistics(index).eventbuffer(sampleindex) Then
                    [event] = [event] + 1
                End If
            End If
        Next
        ' The ratio rounds to 1 only when at least half the slots have media: 10 of 20 gives 0.5,
        ' which rounds to 1, and 9 gives 0.45, which rounds to 0.
        totalsubatoms = CInt(Math.Round([media] / (lastoffset - firstoffset + 1), MidpointRounding.AwayFromZero))
        ' Red needs at least one event and an event count of at least half the media count,
        ' floored: 12 media with 6 events is red, and with 5 events it is grey.
        If totalsubatoms > 0 Then
            ' more than 15 second of video
            If [event] > 0 Then
                ' an event
                If [event] >= Int([media] / 2) Then
                    ' consistent marking of even.. (at least majority in the range matches the half media) 
                    pixelstorevision = 1
                End If
            End If
        End If
        If totalsubatoms = 0 Then Return 0 ' if no media over the single pixel 
        If pixelstorevision = 0 Then Return 1
        Return 2
    End Function


    ''' <summary>
    ''' Returns the next grid mark for the current resolution, with the case picked by CInt of the
    ''' minutes, so 30 seconds gives 0 and lands in the first case. A resolution matching no case
    ''' leaves the default Date.
    ''' </summary>
    Private Function findnearestdate(ByVal basedate As Date) As Date
        Dim rounddate As Date
        Dim rounderror As Integer
        Select Case CInt(Me.resolutiontimespan.TotalMinutes)
            ' 10:15:12 gives 10:15:30 and 10:15:45 gives 10:16:00; an exact :30 gives the next
            ' whole minute.
            Case Is < 1
                rounddate = New Date(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, basedate.Minute, basedate.Second)
                If rounddate.Second >= SUBATOMDIVISOR Then
                    rounddate = New Date(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, basedate.Minute, 0)
                    rounddate = rounddate.AddMinutes(1)
                Else
                    rounddate = New Date(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, basedate.Minute, SUBATOMDIVISOR)
                End If
            ' Drops seconds, goes to the next minute, then bumps to an even one: 10:15:20 gives
            ' 10:16, and 10:16:00 gives 10:18.
            Case 2 ' next even minute
                rounddate = New Date(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, basedate.Minute, 0)
                rounddate = rounddate.AddMinutes(1)
                If rounddate.Minute > 0 And rounddate.Minute Mod 2 > 0 Then rounddate = rounddate.AddMinutes(1)
            Case 10 ' units of 10 by 10
                ' mask is deduced by the greater circumstance communized by last more significant digit (minute)
                rounddate = New Date(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, basedate.Minute, 0)
                rounddate = rounddate.AddMinutes(1)
                rounderror = 10 - CInt(rounddate.Minute Mod 10)
                If rounderror = 10 Then rounderror = 0
                rounddate = rounddate.AddMinutes(rounderror)
            Case 60 ' last digit 0 increment of 1 hour
                rounddate = New Date(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, 0, 0)
                rounddate = rounddate.AddHours(1)
            Case 360 ' 000 0000 increment 6 hours
                ' 13:40 becomes 14:00, whose remainder 2 needs 4 more hours, giving 18:00.
                rounddate = New Date(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, 0, 0)
                rounddate = rounddate.AddHours(1)
                rounderror = 6 - CInt(rounddate.Hour Mod 6)
                If rounderror = 6 Then rounderror = 0
                rounddate = rounddate.AddHours(rounderror)
            Case 720 ' 000 0000
                rounddate = New Date(basedate.Year, basedate.Month, basedate.Day, basedate.Hour, 0, 0)
                rounddate = rounddate.AddHours(1)
                rounderror = 12 - CInt(rounddate.Hour Mod 12)
                If rounderror = 12 Then rounderror = 0
                rounddate = rounddate.AddHours(rounderror)
            Case 1440 ' 0000 0000
                rounddate = New Date(basedate.Year, basedate.Month, basedate.Day, 0, 0, 0)
                rounddate = rounddate.AddDays(1)
            Case 10080 ' weekly == 7 days, next monday
                rounddate = New Date(basedate.Year, basedate.Month, basedate.Day, 0, 0, 0)
                ' Choose is indexed by DayOfWeek with Sunday as 0: Sunday adds 1, Monday 0,
                ' Tuesday 6 and so on to Saturday 2. On a Monday this returns that day's midnight,
                ' which can lie before basedate.
                rounderror = CInt(Choose(CInt(rounddate.DayOfWeek) + 1, 1, 0, 6, 5, 4, 3, 2))
                rounddate = rounddate.AddDays(rounderror)
        End Select
        Return rounddate
    End Function

#Region " Mouse Handlers "

    Private Sub ucRecStatViewer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Remembers where the drag started; MouseMove measures from this point.
            Me.mouseshiftactive = True
            Me.mouseshiftreference = e.X
        End If
    End Sub

    Private Sub ucRecStatViewer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then Me.mouseshiftactive = False
    End Sub

    Private Sub ucRecStatViewer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        If Not Me.mouseshiftactive Then Exit Sub
        ' The pixel delta since the last accepted move is negated, so the content follows the
        ' pointer: dragging 10 px right at 6 s/px moves the time 60 s earlier.
        Dim rawtranslation As Integer = e.X - Me.mouseshiftreference, secondstranslation As Double = -(rawtranslation) * Me.secondsperpixel
        Dim newtime As Date = Me.absolutetimeproperty.AddSeconds(secondstranslation)
        ' A rejected move leaves the reference unchanged, so the next move measures from the last
        ' accepted point.
        If newtime < MINDATE Or newtime > MAXDATE Then Exit Sub
        Me.absolutetimeproperty = newtime
        Me.Invalidate()
        Me.mouseshiftreference = e.X
        RaiseEvent AbsoluteTimeChanged(Me.absolutetimeproperty)
    End Sub

#End Region

#Region " GDI Optimizations "

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' the only paint override (acting as custom)
        e.Graphics.FillRectangle(Brushes.Black, 0, 0, Me.Width, Me.Height)
        Me.custompaint(e)
    End Sub

    Private Sub setstyleforcustomredraw()
        ' Painting happens only in WM_PAINT, is fully owner-drawn and double-buffered, which keeps
        ' repaints during drags from flickering.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

#End Region

#Region " ConvertInt/Date "

    ''' <summary>
    ''' Unpacks year from the bits above 16, month from bits 8 to 15 and day from the low 8 bits;
    ''' out-of-range fields make the DateTime constructor throw.
    ''' </summary>
    Private Function getdaydate(ByVal statday As Integer) As Date
        Dim day As Integer, month As Integer, year As Integer
        year = statday >> 16
        month = (statday And 65280) >> 8
        day = statday And 255
        getdaydate = New DateTime(year, month, day)
    End Function

    ''' <summary>
    ''' Packs the day in the same layout getdaydate reads; subatom is the half-minute within the
    ''' hour, for example minute 15, second 20 gives 920 / 30, floored to 30.
    ''' </summary>
    Private Sub getatomicvalues(ByVal mydate As Date, ByRef day As Integer, ByRef hour As Integer, ByRef subatom As Integer)
        day = (mydate.Year << 16)
        day = day Or (mydate.Month << 8)
        day = day Or (mydate.Day)
        hour = mydate.Hour
        subatom = CInt(Int((mydate.Minute * 60 + mydate.Second) / 30))
    End Sub

#End Region

End Class
