' A read-only replay grid built on the WinForms DataGrid. It paints overlays on top of the base
' grid from three public dictionaries: shaded media cells, red "!" marks for events, green corner
' triangles for bookmarks, and row numbers in the row header. It also turns raw mouse downs into
' click and double-click events. Callers fill the dictionaries and then repaint, and Reset clears
' them. The mouse-down, wheel and scroll-message handlers all finish with canceleditstate, and
' ProcessCmdKey swallows command keys, so no cell is ever left in edit mode.
Imports atsobservercommon.audit
Imports atscommon.atslogger


Partial Public Class IcReplayGrid
    Inherits System.Windows.Forms.DataGrid

    Public Event CellClicked(ByVal row As Integer, ByVal column As Integer)
    Public Event CellDoubleClicked(ByVal row As Integer, ByVal column As Integer)
    Public Event ColumnHeaderDoubleClicked(ByVal column As Integer)

    ''' <summary>
    ''' Each value holds a cell as X = row and Y = column, because OnPaint passes p.X and p.Y
    ''' straight to GetCellBounds(row, column). The string keys are never read here, so they only
    ''' serve to keep entries unique.
    ''' </summary>
    Public mediadictionary As New Dictionary(Of String, Point)
    Public eventdictionary As New Dictionary(Of String, Point)
    Public bookmarkdictionary As New Dictionary(Of String, Point)

    ''' <summary>
    ''' Cell and header clicks in any column whose index is below this value are dropped before the
    ''' base handler runs. With the default 0, every column responds.
    ''' </summary>
    Private controlcolumnsproperty As Integer
    ''' <summary>
    ''' These fields remember the previous cell click for double-click detection. A value of -1
    ''' means there is no pending first click.
    ''' </summary>
    Private lastrow As Integer = -1
    Private lastcolumn As Integer = -1
    Private lastcellclicktime As DateTime

    ''' <summary>
    ''' This is the same first-click memory as the cell fields, but for column headers.
    ''' </summary>
    Private lasthcolumn As Integer = -1
    Private lastheaderclicktime As DateTime

    ''' <summary>
    ''' Set by a cell click and cleared only by Reset. While it is set, OnPaint fills the current
    ''' cell in SteelBlue.
    ''' </summary>
    Private selectcellflag As Boolean
    ''' <summary>
    ''' A value of 0 means the header height has not been measured yet, so OnPaint measures it.
    ''' </summary>
    Private columnheaderheight As Integer
    Private fillcolor1 As Color = Color.FromArgb(171, 191, 217) ' make table style very slightly darker
    Private fillcolor2 As Color = Color.FromArgb(181, 201, 227) ' make table style very slightly darker

    Public Sub New()
        InitializeComponent()
        ' OnPaint draws several overlay passes over the base paint, and double buffering keeps
        ' those passes from flickering.
        DoubleBuffered = True
    End Sub

    Public Property ControlColumns() As Integer
        Get
            Return controlcolumnsproperty
        End Get
        Set(ByVal value As Integer)
            controlcolumnsproperty = value
        End Set
    End Property

    Public Overloads Sub SetDataBinding(ByVal dataSource As Object, ByVal dataMember As String)

        Dim forceEnabled As Boolean

        ' The grid is enabled only for the duration of the base call. It is set back to disabled
        ' afterwards only if it was disabled on entry, so the caller's Enabled state is unchanged.
        If Not Enabled Then
            Enabled = True
            forceEnabled = True
        End If

        MyBase.SetDataBinding(dataSource, dataMember)

        If forceEnabled Then
            Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Reset drops every overlay and the selected-cell fill, then repaints at once through Refresh.
    ''' </summary>
    Public Sub Reset()

        selectcellflag = False

        mediadictionary.Clear()
        eventdictionary.Clear()
        bookmarkdictionary.Clear()

        Refresh()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' The base grid scrolls first, so canceleditstate and the repaint both see the new scroll
        ' position.
        MyBase.WndProc(m)

        Select Case m.Msg
            Case &H114, &H115

                ' Override default scrollbar messages for vertical and horizontal scrolling so we can..
                ' ..intercept scrollbar messages (which don't raise Mouse Down events) and cancel the..
                ' ..edit state accordingly. This guarantees that the grid contents are consistent with..
                ' ..the scroll thumb. Note we can handle row select accurately here because vertical..
                ' ..scrolling informs us which replay rows are to be displayed and in which order.

                canceleditstate()

                ' The overlays are drawn from current cell bounds, so a scroll needs a full
                ' repaint to move them with the rows.
                Invalidate()

        End Select

    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim hittest As HitTestInfo = Me.HitTest(e.X, e.Y)

        ' Resize and row-header hits return before the base handler runs, so the user cannot
        ' resize rows or columns or select a row from its header.
        If hittest.Type = HitTestType.RowResize Or hittest.Type = HitTestType.ColumnResize Or hittest.Type = HitTestType.RowHeader Then
            Exit Sub
        End If

        If (hittest.Type = HitTestType.Cell Or hittest.Type = HitTestType.ColumnHeader) AndAlso hittest.Column < controlcolumnsproperty Then
            Exit Sub
        End If

        MyBase.OnMouseDown(e)

        Select Case hittest.Type

            Case HitTestType.Cell

                selectcellflag = True

                Dim selectcolor As Color

                ' The selection back color is set to the clicked row's own back color, which hides
                ' the base selection highlight. The SteelBlue fill in OnPaint marks the cell
                ' instead. Only the first table style is changed.
                If hittest.Row Mod 2 = 0 Then
                    selectcolor = BackColor
                Else
                    selectcolor = AlternatingBackColor
                End If

                If TableStyles.Count > 0 Then
                    TableStyles(0).SelectionBackColor = selectcolor
                End If

                Me.Select(hittest.Row)

                Dim cellclicktime As System.DateTime = Now()

                ' A double click is a second click on the same cell within 450 ms. Example:
                ' clicking (3,2) at 0 ms raises CellClicked, and clicking (3,2) again at 300 ms
                ' raises CellDoubleClicked and not CellClicked. The reset to -1 then makes a third
                ' click at 600 ms a fresh single click.
                If hittest.Row = lastrow And hittest.Column = lastcolumn Then

                    Dim elapsedtime As TimeSpan = cellclicktime.Subtract(lastcellclicktime)

                    If elapsedtime.TotalMilliseconds < 450 Then
                        RaiseEvent CellDoubleClicked(hittest.Row, hittest.Column)
                        lastrow = -1
                        lastcolumn = -1
                    Else
                        RaiseEvent CellClicked(hittest.Row, hittest.Column)
                        lastrow = hittest.Row
                        lastcolumn = hittest.Column
                        lastcellclicktime = cellclicktime
                    End If

                Else
                    RaiseEvent CellClicked(hittest.Row, hittest.Column)
                    lastrow = hittest.Row
                    lastcolumn = hittest.Column
                    lastcellclicktime = cellclicktime
                End If

            ' Header single clicks raise no event. They only start the 450 ms window for
            ' ColumnHeaderDoubleClicked.
            Case HitTestType.ColumnHeader

                Dim cellclicktime As System.DateTime = Now()

                If hittest.Column = lasthcolumn Then

                    Dim elapsedtime As TimeSpan = cellclicktime.Subtract(lastheaderclicktime)

                    If elapsedtime.TotalMilliseconds < 450 Then
                        RaiseEvent ColumnHeaderDoubleClicked(hittest.Column)
                        lasthcolumn = -1
                    Else
                        lasthcolumn = hittest.Column
                        lastheaderclicktime = cellclicktime
                    End If

                Else
                    lasthcolumn = hittest.Column
                    lastheaderclicktime = cellclicktime
                End If

        End Select

        canceleditstate()

    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Every command key is reported as handled, so navigation and editing keys never reach the
        ' base grid.
        Return True

    End Function

    Protected Overrides Sub OnPaint(ByVal pe As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(pe)

        ' The code walks down from y = 0 just right of the row header until the hit test stops
        ' reporting ColumnHeader. Example: a header covering y 0–19 ends the loop with y = 21,
        ' which gives a height of 20. If y = 0 is not a header at all, the height stays 0 and the
        ' measurement runs again on the next paint.
        If Me.columnheaderheight = 0 Then

            ' Determine column header height

            Dim x As Integer = Me.RowHeaderWidth + 1
            Dim y As Integer = 0

            Dim hittest As System.Windows.Forms.DataGrid.HitTestInfo

            Do
                hittest = Me.HitTest(x, y)
                y += 1
            Loop Until hittest.Type <> HitTestType.ColumnHeader

            Me.columnheaderheight = y - 1

        End If

        ' Draw table style background for replay icons and events..

        Dim cellrect As Rectangle
        ' This rectangle is the data area with the row header, column header and any visible
        ' scrollbars removed. Every overlay is clipped to it so nothing is painted over headers or
        ' scrollbars.
        Dim cellbounds As New Rectangle(Me.RowHeaderWidth, Me.columnheaderheight, Me.Width - Me.RowHeaderWidth, Me.Height - Me.columnheaderheight)

        If Me.VertScrollBar.Visible Then
            cellbounds.Width -= Me.VertScrollBar.Width
        End If

        If Me.HorizScrollBar.Visible Then
            cellbounds.Height -= Me.HorizScrollBar.Height
        End If

        Dim fillbrush1 As New SolidBrush(fillcolor1)
        Dim fillbrush2 As New SolidBrush(fillcolor2)

        For Each kvp As KeyValuePair(Of String, Point) In mediadictionary

            Dim p As Point = kvp.Value

            cellrect = Me.GetCellBounds(p.X, p.Y)

            If cellrect.IntersectsWith(cellbounds) Then
                cellrect.Intersect(cellbounds)
                If Not cellrect.IsEmpty Then
                    ' The shade alternates by row parity (p.X), matching the even and odd row
                    ' colors used for selection in OnMouseDown.
                    If p.X Mod 2 = 0 Then
                        pe.Graphics.FillRectangle(fillbrush1, cellrect)
                    Else
                        pe.Graphics.FillRectangle(fillbrush2, cellrect)
                    End If
                End If
            End If

        Next

        fillbrush1.Dispose()
        fillbrush2.Dispose()

        ' Draw fill for selected cell

        If selectcellflag Then

            ' This uses the grid's current cell, which the base handler sets on each accepted cell
            ' click.
            cellrect = Me.GetCurrentCellBounds

            If cellrect.IntersectsWith(cellbounds) Then
                cellrect.Intersect(cellbounds)
                If Not cellrect.IsEmpty Then
                    pe.Graphics.FillRectangle(Brushes.SteelBlue, cellrect)
                End If
            End If

        End If

        Dim boldfont As New Font(Me.Font, FontStyle.Bold)
        Dim stringformat As New StringFormat
        Dim layoutRectangle As RectangleF
        Dim cellintersect As Rectangle

        ' Draw events exclamation mark..

        stringformat.Alignment = StringAlignment.Center
        stringformat.LineAlignment = StringAlignment.Center

        For Each kvp As KeyValuePair(Of String, Point) In eventdictionary
            Dim p As Point = kvp.Value
            cellrect = Me.GetCellBounds(p.X, p.Y)
            If cellrect.IntersectsWith(cellbounds) Then
                cellintersect = cellrect
                cellintersect.Intersect(cellbounds)
                ' The "!" is drawn only when more than three fifths of the cell's width and half
                ' its height are visible. Example: for a cell 50 wide, 35 visible pixels draws the
                ' mark and 25 does not. The mark is centered in the full unclipped cell.
                If Not cellrect.IsEmpty AndAlso cellintersect.Width > 3 * cellrect.Width / 5 And cellintersect.Height > cellrect.Height / 2 Then
                    layoutRectangle.X = cellrect.X
                    layoutRectangle.Width = cellrect.Width
                    layoutRectangle.Y = cellrect.Y
                    layoutRectangle.Height = cellrect.Height
                    pe.Graphics.DrawString("!", boldfont, Brushes.Red, layoutRectangle, stringformat)
                End If
            End If
        Next

        boldfont.Dispose()

        ' Draw bookmark triangle..

        pe.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        ' The base triangle sizes of 8 and 6 pixels are scaled by the monitor DPI factors.
        Dim triangleWidth As Integer = 8 * atsobservercommon.ats.monitordpixfactor
        Dim triangleHeight As Integer = 8 * atsobservercommon.ats.monitordpiyfactor
        Dim triangleShortWidth As Integer = 6 * atsobservercommon.ats.monitordpixfactor
        Dim triangleShortHeight As Integer = 6 * atsobservercommon.ats.monitordpiyfactor

        For Each kvp As KeyValuePair(Of String, Point) In bookmarkdictionary
            Dim p As Point = kvp.Value
            cellrect = Me.GetCellBounds(p.X, p.Y)
            ' The box is cut down to the cell's top-left corner, which is the only area the
            ' triangle covers.
            cellrect = New Rectangle(cellrect.X, cellrect.Y, triangleWidth, triangleHeight)
            If cellrect.IntersectsWith(cellbounds) Then
                cellintersect = cellrect
                cellintersect.Intersect(cellbounds)
                If Not cellintersect.IsEmpty Then
                    ' The triangle is drawn only if the corner's top-left point is inside the data
                    ' area, so a cell clipped at the left or top shows none. At a scale factor of
                    ' 1, its points are (x+1, y+1), (x+1, y+6) and (x+6, y+1).
                    If cellintersect.X = cellrect.X And cellintersect.Y = cellrect.Y Then
                        pe.Graphics.FillPolygon(Brushes.Green, New Point() {New Point(cellrect.X + 1, cellrect.Y + 1), New Point(cellrect.X + 1, cellrect.Y + triangleShortHeight), New Point(cellrect.X + triangleShortWidth, cellrect.Y + 1)})
                    End If
                End If
            End If
        Next

        stringformat.LineAlignment = StringAlignment.Far
        stringformat.Alignment = StringAlignment.Far

        ' Draw the row numbers in the row header

        If Not Me.DataSource Is Nothing Then
            layoutRectangle.X = 0
            ' Row numbers are right- and bottom-aligned in a box that ends 10 scaled pixels short
            ' of the row header's right edge.
            layoutRectangle.Width = Me.RowHeaderWidth - 10 * atsobservercommon.ats.monitordpixfactor

            Dim rownum As Integer
            ' DataSource must be a DataView for this cast to work. The text drawn for each row is
            ' that row's column 0 value.
            For rownum = 0 To CType(Me.DataSource, DataView).Count - 1
                cellrect = Me.GetCellBounds(rownum, 0)
                ' Rows whose top lies above the column header have scrolled out of view and are
                ' skipped.
                If cellrect.Y >= Me.columnheaderheight Then
                    layoutRectangle.Y = cellrect.Y
                    layoutRectangle.Height = cellrect.Height
                    pe.Graphics.DrawString(Me(rownum, 0), Me.Font, Brushes.WhiteSmoke, layoutRectangle, stringformat)
                End If
            Next
        End If

        stringformat.Dispose()

    End Sub

    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)

        ' The wheel scrolls through the base handler first, the same order as in WndProc.
        MyBase.OnMouseWheel(e)

        canceleditstate()

    End Sub

    Private Sub canceleditstate()

        ' A value of -1 means there is no current row, so nothing is done. Otherwise the row's
        ' selection is toggled twice, in an order that returns it to its original state. The
        ' toggle is what leaves the edit state without changing what the user sees as selected.
        Dim rowindex As Integer = MyBase.CurrentRowIndex

        If rowindex > -1 Then
            If MyBase.IsSelected(rowindex) Then
                MyBase.UnSelect(rowindex)
                MyBase.Select(rowindex)
            Else
                MyBase.Select(rowindex)
                MyBase.UnSelect(rowindex)
            End If
        End If

    End Sub

End Class
