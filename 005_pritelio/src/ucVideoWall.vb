' Draws a grid of monitor tiles and lets the user pick one tile, or one cell inside a split tile.
' The host sets the grid size with SetMode, fills each monitor's state with SetMonitor and its
' devices with SetDevice, and can wrap batches of these calls in BeginUpdate/EndUpdate so the
' control repaints only once. OnPaint and the two mouse handlers all place tiles with the same
' spacing formula, built from the sizes that updatedesign computes from Ratio. A mouse press
' records the selection, repaints and raises MonitorClickEx. A double click raises
' MonitorDoubleClickEx and does not change the selection.
Imports System.Windows.Forms

Imports System.Math
Imports System.Drawing.Imaging
Imports atscommon
Imports atsobservercommon.galvefen




Public Class ucVideoWall

#Region " constants"
    ''' <summary>
    ''' 16 × 12 = 192, which matches the 192 slots (0..191) in each per-monitor array below.
    ''' </summary>
    Private Const MAXCOLUMNS As Integer = 16
    Private Const MAXROWS As Integer = 12
#End Region

#Region " events"
    ''' <summary>
    ''' Raised only after the selection fields have been updated and the control repainted, so a
    ''' handler can read SelectedMonitor and SelectedSubMonitor directly.
    ''' </summary>
    Public Event MonitorClickEx()
    Public Event MonitorDoubleClickEx()
#End Region

#Region " members"
    ''' <summary>
    ''' 1-based monitor number of the current selection; 0 means nothing is selected.
    ''' </summary>
    Private selectedmonitorproperty As Integer
    ''' <summary>
    ''' 1-based cell within a quad (1..4) or triple (1..9) tile; 0 means the whole tile is selected.
    ''' </summary>
    Private selectedsubmonitorproperty As Integer
    Private modeproperty As ModeEnum
    ''' <summary>
    ''' Scale multiplier for every tile dimension; updatedesign turns it into pixel sizes.
    ''' </summary>
    Private ratioproperty As Integer = 1

    ''' <summary>
    ''' Half of the gap between tiles: each gap is drawpointx * 2 pixels wide, and the same gap lies
    ''' outside the first and last column.
    ''' </summary>
    Private drawpointx As Integer
    Private drawpointy As Integer
    Private drawimagewidth As Integer
    Private drawimageheight As Integer
    Private actualcolumns As Integer
    Private actualrows As Integer
    ''' <summary>
    ''' Per-monitor state code: 0 off, 1 single view, 2 drawn with the event image, 3 quad (2×2), 4
    ''' triple (3×3).
    ''' </summary>
    Private actualconfiguration(191) As Integer
    ''' <summary>
    ''' The second index runs from 0 to 8, giving nine cells, enough for a 3×3 tile; a single-view
    ''' tile uses only cell 0.
    ''' </summary>
    Private actualservers(191, 8) As Short
    Private actualdevices(191, 8) As Short
    ''' <summary>
    ''' When True, SetMonitor and SetDevice skip their repaint until EndUpdate is called.
    ''' </summary>
    Private updating As Boolean
#End Region

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        Me.SetStyle( _
            ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.UserPaint Or _
            ControlStyles.OptimizedDoubleBuffer, _
            True)

        ' Computes the tile sizes before any SetMode call, because SetMode's size formula depends
        ' on them.
        updatedesign()
    End Sub

#Region " properties"
    Public ReadOnly Property SelectedMonitor() As Integer
        Get
            SelectedMonitor = selectedmonitorproperty
        End Get
    End Property
    Public ReadOnly Property SelectedSubMonitor() As Integer
        Get
            SelectedSubMonitor = selectedsubmonitorproperty
        End Get
    End Property
    Public Property Mode() As ModeEnum
        Get
            Mode = modeproperty
        End Get
        Set(ByVal vNewValue As ModeEnum)
            modeproperty = vNewValue
            ' Mode changes which images, lines and labels are drawn, so the control repaints at
            ' once.
            Refresh()
        End Set
    End Property
    Public Property Ratio() As Integer
        Get
            Ratio = ratioproperty
        End Get
        Set(ByVal value As Integer)
            ratioproperty = value
            ' Only recomputes the tile sizes; the control's Size is set in SetMode, so call
            ' SetMode again after changing Ratio if the control must resize.
            updatedesign()
        End Set
    End Property
#End Region

#Region " public methods"
    ''' <summary>
    ''' Clears the selected monitor and resizes the control to fit the grid exactly; the selected
    ''' sub-monitor is left unchanged.
    ''' </summary>
    Public Sub SetMode(ByVal columns As Integer, ByVal rows As Integer)
        Dim w As Integer
        Dim h As Integer

        selectedmonitorproperty = 0

        actualcolumns = columns
        actualrows = rows

        ' ReDim without Preserve zeroes every slot, so every monitor becomes off (0) and has no
        ' server or device until it is set again.
        ReDim actualconfiguration(191)
        ReDim actualservers(191, 8)
        ReDim actualdevices(191, 8)

        ' Example with ratio 1 and no DPI scaling: 4 columns × 3 rows gives w = 4*34 + 5*1*2 = 146
        ' and h = 3*24 + 4*1*2 = 80.
        w = columns * drawimagewidth + (columns + 1) * drawpointx * 2
        h = rows * drawimageheight + (rows + 1) * drawpointy * 2
        Size = New Size(w, h)

        Refresh()
    End Sub
    Public Sub GetMode(ByRef columns As Integer, ByRef rows As Integer)
        columns = actualcolumns
        rows = actualrows
    End Sub
    ''' <summary>
    ''' Pair this with EndUpdate; SetMonitor and SetDevice do not repaint in between.
    ''' </summary>
    Public Sub BeginUpdate()
        updating = True
    End Sub
    Public Sub EndUpdate()
        updating = False
        Refresh()
    End Sub
    Public Sub SetMonitor(ByVal monitor As Integer, ByVal active As Integer, ByVal submode As Integer)
        ' monitor is 1-based; numbers above columns × rows are ignored without error.
        If monitor > actualcolumns * actualrows Then Return

        ' active is stored as given; only active = 1 combined with submode 4 or 9 is rewritten
        ' into the quad (3) or triple (4) code.
        actualconfiguration(monitor - 1) = active
        If active = 1 Then
            If submode = 4 Then actualconfiguration(monitor - 1) = 3
            If submode = 9 Then actualconfiguration(monitor - 1) = 4
        End If
        ' In Runtime mode, reconfiguring the selected monitor clears the selection, so a
        ' sub-monitor index from the old layout cannot outlive the change.
        If modeproperty = ModeEnum.Runtime And monitor = selectedmonitorproperty Then
            selectedmonitorproperty = 0
            selectedsubmonitorproperty = 0
        End If

        If updating = False Then Refresh()
    End Sub
    ''' <summary>
    ''' Reverses SetMonitor's encoding: 3 returns active 1 with submode 4, 4 returns active 1 with
    ''' submode 9, 0 returns submode 0, and any other value (for example 2) is returned as is with
    ''' submode 1.
    ''' </summary>
    Public Sub GetMonitor(ByVal monitor As Integer, ByRef active As Integer, ByRef submode As Integer)
        active = actualconfiguration(monitor - 1)
        If active = 0 Then submode = 0 Else submode = 1
        If active = 3 Then active = 1 : submode = 4
        If active = 4 Then active = 1 : submode = 9
    End Sub
    ''' <summary>
    ''' submonitor is 1-based; 0 and 1 both address cell 0, so a single-view tile and the first cell
    ''' of a split tile share storage. No repaint happens while updating is True.
    ''' </summary>
    Public Sub SetDevice(ByVal monitor As Integer, ByVal submonitor As Integer, ByVal serverid As Short, ByVal deviceid As Short)
        If submonitor = 0 Then
            actualservers(monitor - 1, 0) = serverid
            actualdevices(monitor - 1, 0) = deviceid
        Else
            actualservers(monitor - 1, submonitor - 1) = serverid
            actualdevices(monitor - 1, submonitor - 1) = deviceid
        End If

        If updating = False Then Refresh()
    End Sub
    ''' <summary>
    ''' Uses the same index mapping as SetDevice, so submonitor 0 reads cell 0.
    ''' </summary>
    Public Sub GetDevice(ByVal monitor As Integer, ByVal submonitor As Integer, ByRef serverid As Short, ByRef deviceid As Short)
        If submonitor = 0 Then
            serverid = actualservers(monitor - 1, 0)
            deviceid = actualdevices(monitor - 1, 0)
        Else
            serverid = actualservers(monitor - 1, submonitor - 1)
            deviceid = actualdevices(monitor - 1, submonitor - 1)
        End If
    End Sub
#End Region

#Region " overrides"
    ''' <summary>
    ''' Paints each tile in row-major order: the selection border, the tile image, the split lines
    ''' (Runtime only) and then the text labels. The tile positions match SetMode's size formula and
    ''' the mouse hit tests.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)

        Dim col As Integer
        Dim row As Integer
        Dim x As Integer
        Dim y As Integer
        Dim i As Integer
        Dim monitor As Integer
        Dim image As Image
        Dim brush As SolidBrush
        Dim format As New StringFormat
        Dim rc As New RectangleF
        Dim font As Font
        Dim points() As Point

        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center

        Dim ia As New ImageAttributes
        ia.SetWrapMode(System.Drawing.Drawing2D.WrapMode.TileFlipXY)

        For row = 0 To actualrows - 1
            ' Example with ratio 1: row 2 starts at y = 3*1*2 + 2*24 = 54.
            y = (row + 1) * drawpointy * 2 + row * drawimageheight
            For col = 0 To actualcolumns - 1
                x = (col + 1) * drawpointx * 2 + col * drawimagewidth

                ' Zero-based, row-major index; with 4 columns, row 1, column 2 is index 6,
                ' labelled and reported as monitor 7.
                monitor = row * actualcolumns + col

                If selectedmonitorproperty = monitor + 1 Then
                    ' A yellow rectangle one scaled pixel larger on every side; the tile image
                    ' drawn next covers its middle, leaving a border.
                    e.Graphics.FillRectangle(Brushes.Yellow, x - 1 * monitordpixfactor, y - 1 * monitordpiyfactor, drawimagewidth + 2 * monitordpixfactor, drawimageheight + 2 * monitordpiyfactor)
                End If

                'draw the image
                image = Nothing
                Select Case actualconfiguration(monitor)
                    Case 0
                        image = My.Resources.monitoroff
                    Case 1
                        image = My.Resources.monitor
                    Case 2
                        image = My.Resources.monitorevent
                    Case 3
                        image = My.Resources.monitorquad2
                    Case 4
                        image = My.Resources.monitortriple3
                End Select
                ' In Runtime mode, split tiles use the plain monitor image, and their cell
                ' divisions are drawn as lines below instead.
                If modeproperty = ModeEnum.Runtime Then
                    If actualconfiguration(monitor) = 3 Or actualconfiguration(monitor) = 4 Then image = My.Resources.monitor
                End If

                e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                ' The TileFlipXY wrap mode makes bicubic sampling at the image edges read mirrored
                ' image pixels instead of the area outside the bitmap.
                e.Graphics.DrawImage(image, New Rectangle(x, y, drawimagewidth, drawimageheight), 0, 0, image.Width, image.Height, GraphicsUnit.Pixel, ia)


                e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.Default

                'draw lines of screen is a quad
                If modeproperty = ModeEnum.Runtime Then
                    ' Quad: one vertical and one horizontal line through the centre, inset from
                    ' the tile edges by factorx and factory (1.2 and 1.2 pixels for a 34×24 tile).
                    If actualconfiguration(monitor) = 3 Then
                        Dim factorx As Single = drawimagewidth * 6 / 170
                        Dim factory As Single = drawimageheight * 6 / 120
                        Dim ellipsex As Single = drawimagewidth / 2
                        Dim ellipsey As Single = drawimageheight / 2

                        e.Graphics.FillRectangle(Brushes.DarkGray, x + ellipsex, y + factory, 1 * monitordpixfactor, drawimageheight - 2 * factory)
                        e.Graphics.FillRectangle(Brushes.DarkGray, x + factorx, y + ellipsey, drawimagewidth - 2 * factorx, 1 * monitordpiyfactor)
                    End If

                    ' Triple: two vertical lines at one and two thirds of the width and two
                    ' horizontal lines at one and two thirds of the height, with the same insets
                    ' as the quad.
                    If actualconfiguration(monitor) = 4 Then
                        Dim factorx As Single = drawimagewidth * 6 / 170
                        Dim factory As Single = drawimageheight * 6 / 120
                        Dim ellipsex As Single = drawimagewidth / 3
                        Dim ellipsey As Single = drawimageheight / 3

                        e.Graphics.FillRectangle(Brushes.DarkGray, x + ellipsex, y + factory, 1 * monitordpixfactor, drawimageheight - 2 * factory)
                        e.Graphics.FillRectangle(Brushes.DarkGray, x + 2 * ellipsex, y + factory, 1 * monitordpixfactor, drawimageheight - 2 * factory)

                        e.Graphics.FillRectangle(Brushes.DarkGray, x + factorx, y + ellipsey, drawimagewidth - 2 * factorx, 1 * monitordpiyfactor)
                        e.Graphics.FillRectangle(Brushes.DarkGray, x + factorx, y + 2 * ellipsey, drawimagewidth - 2 * factorx, 1 * monitordpiyfactor)
                    End If
                End If

                'draw the name
                rc.X = x
                rc.Y = y
                rc.Width = drawimagewidth
                rc.Height = drawimageheight
                Select Case modeproperty
                    Case ModeEnum.Design
                        ' Design mode shows the 1-based monitor number, dimmer (LightGray) when
                        ' the monitor is off.
                        brush = IIf(actualconfiguration(monitor) = 0, Brushes.LightGray, Brushes.WhiteSmoke)
                        e.Graphics.DrawString((monitor + 1).ToString, Me.Font, brush, rc, format)
                    Case ModeEnum.Runtime
                        brush = Brushes.WhiteSmoke
                        Select Case actualconfiguration(monitor)
                            Case 3
                                ' The font size is chosen by mIfI from the ratio test; each branch
                                ' disposes its own font after drawing.
                                font = New Font(Me.Font.FontFamily, mIfI(ratioproperty = 1, 6, 9), FontStyle.Regular, GraphicsUnit.Point)
                                ' Outlines only the selected cell, using the points from
                                ' getquadsubmonitorpoints shifted from tile coordinates to control
                                ' coordinates.
                                If selectedmonitorproperty = monitor + 1 And selectedsubmonitorproperty > 0 Then
                                    points = getquadsubmonitorpoints(selectedsubmonitorproperty)
                                    For i = 0 To UBound(points)
                                        points(i).Offset(x, y)
                                    Next i
                                    e.Graphics.DrawLines(Pens.Yellow, points)
                                End If
                                ' Cells 0..3 are drawn top-left, top-right, bottom-left,
                                ' bottom-right, matching the numbering 1..4 from
                                ' getquadsubmonitorforpoint minus one. A cell shows its device
                                ' number only when its server number is positive.
                                rc.Width = drawimagewidth / 2
                                rc.Height = drawimageheight / 2
                                rc.X = x
                                rc.Y = y + 1 * monitordpiyfactor
                                If actualservers(monitor, 0) > 0 Then
                                    Dim s As String = actualdevices(monitor, 0).ToString
                                    e.Graphics.DrawString(s, font, brush, rc, format)
                                End If
                                rc.X = x + drawimagewidth / 2
                                rc.Y = y + 1 * monitordpiyfactor
                                If actualservers(monitor, 1) > 0 Then
                                    Dim s As String = actualdevices(monitor, 1).ToString
                                    e.Graphics.DrawString(s, font, brush, rc, format)
                                End If
                                rc.X = x
                                rc.Y = y + drawimageheight / 2
                                If actualservers(monitor, 2) > 0 Then
                                    Dim s As String = actualdevices(monitor, 2).ToString
                                    e.Graphics.DrawString(s, font, brush, rc, format)
                                End If
                                rc.X = x + drawimagewidth / 2
                                rc.Y = y + drawimageheight / 2
                                If actualservers(monitor, 3) > 0 Then
                                    Dim s As String = actualdevices(monitor, 3).ToString
                                    e.Graphics.DrawString(s, font, brush, rc, format)
                                End If
                                font.Dispose()
                            Case 4
                                font = New Font(Me.Font.FontFamily, mIfI(ratioproperty = 1, 6, 7), FontStyle.Regular, GraphicsUnit.Point)

                                If selectedmonitorproperty = monitor + 1 And selectedsubmonitorproperty > 0 Then
                                    points = gettriplesubmonitorpoints(selectedsubmonitorproperty)
                                    For i = 0 To UBound(points)
                                        points(i).Offset(x, y)
                                    Next i
                                    e.Graphics.DrawLines(Pens.Yellow, points)
                                End If

                                rc.Width = drawimagewidth / 3
                                rc.Height = drawimageheight / 3
                                ' Cell 3*j + i is row j, column i, matching the 1..9 numbering
                                ' from gettriplesubmonitorforpoint minus one.
                                For j As Integer = 0 To 2
                                    For i = 0 To 2
                                        rc.X = x + i * drawimagewidth / 3
                                        rc.Y = y + j * drawimageheight / 3
                                        If actualservers(monitor, 3 * j + i) > 0 Then
                                            Dim s As String = actualdevices(monitor, 3 * j + i).ToString
                                            e.Graphics.DrawString(s, font, brush, rc, format)
                                        End If
                                    Next i
                                Next j
                                font.Dispose()
                            Case Else
                                ' Single-view tiles, and tiles with codes 0 or 2, show the server
                                ' and device on two lines, but only when the monitor is not off
                                ' and its server number is positive.
                                font = New Font(Me.Font.FontFamily, mIfI(ratioproperty = 1, 6, 10), FontStyle.Regular, GraphicsUnit.Point)
                                If actualconfiguration(monitor) > 0 Then
                                    If actualservers(monitor, 0) > 0 Then
                                        Dim s As String = actualservers(monitor, 0).ToString & vbCrLf & actualdevices(monitor, 0).ToString
                                        e.Graphics.DrawString(s, font, brush, rc, format)
                                    End If
                                End If
                                font.Dispose()
                        End Select
                End Select

            Next col
        Next row

        format.Dispose()
        ia.Dispose()
    End Sub
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)

        ' With an empty grid there is nothing to hit; this also avoids looping before SetMode has
        ' been called.
        If actualrows = 0 Or actualcolumns = 0 Then Return

        Dim col As Integer
        Dim row As Integer
        Dim monitor As Integer
        Dim rc As New Rectangle

        rc.Width = drawimagewidth
        rc.Height = drawimageheight

        For row = 0 To actualrows - 1
            rc.Y = (row + 1) * drawpointy * 2 + row * drawimageheight
            For col = 0 To actualcolumns - 1
                rc.X = (col + 1) * drawpointx * 2 + col * drawimagewidth
                monitor = row * actualcolumns + col
                ' The first tile containing the point handles the press and the method returns;
                ' points in the gaps between tiles hit nothing.
                If rc.Contains(New Point(e.X, e.Y)) Then
                    ' In Design mode any tile, including an off one, can be selected as a whole.
                    Select Case modeproperty
                        Case ModeEnum.Design
                            selectedmonitorproperty = monitor + 1
                            selectedsubmonitorproperty = 0
                            Refresh()
                            RaiseEvent MonitorClickEx()
                    End Select
                    Select Case modeproperty
                        Case ModeEnum.Runtime
                            ' In Runtime mode, off tiles ignore clicks, and split tiles also
                            ' record which cell was pressed.
                            If actualconfiguration(monitor) > 0 Then
                                If actualconfiguration(monitor) = 3 Then
                                    selectedmonitorproperty = monitor + 1
                                    ' The point is converted to tile-relative coordinates, because
                                    ' the cell lookup compares it against the tile's own width and
                                    ' height.
                                    selectedsubmonitorproperty = getquadsubmonitorforpoint(New Point(e.X - rc.X, e.Y - rc.Y))
                                Else
                                    If actualconfiguration(monitor) = 4 Then
                                        selectedmonitorproperty = monitor + 1
                                        selectedsubmonitorproperty = gettriplesubmonitorforpoint(New Point(e.X - rc.X, e.Y - rc.Y))
                                    Else
                                        selectedmonitorproperty = monitor + 1
                                        selectedsubmonitorproperty = 0
                                    End If
                                End If
                                Refresh()
                                RaiseEvent MonitorClickEx()
                            End If
                    End Select
                    Exit Sub
                End If
            Next col
        Next row
    End Sub
    Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
        MyBase.OnMouseDoubleClick(e)

        ' Uses the same hit test as OnMouseDown; Runtime mode ignores double clicks on off tiles,
        ' and the selection is not changed here.
        If actualrows = 0 Or actualcolumns = 0 Then Return

        Dim col As Integer
        Dim row As Integer
        Dim monitor As Integer
        Dim rc As New Rectangle

        rc.Width = drawimagewidth
        rc.Height = drawimageheight

        For row = 0 To actualrows - 1
            rc.Y = (row + 1) * drawpointy * 2 + row * drawimageheight
            For col = 0 To actualcolumns - 1
                rc.X = (col + 1) * drawpointx * 2 + col * drawimagewidth
                monitor = row * actualcolumns + col
                If rc.Contains(New Point(e.X, e.Y)) Then
                    Select Case modeproperty
                        Case ModeEnum.Design
                            RaiseEvent MonitorDoubleClickEx()
                    End Select
                    Select Case modeproperty
                        Case ModeEnum.Runtime
                            If actualconfiguration(monitor) > 0 Then
                                RaiseEvent MonitorDoubleClickEx()
                            End If
                    End Select
                    Exit Sub
                End If
            Next col
        Next row
    End Sub
#End Region

#Region " private methods"
    ''' <summary>
    ''' Example: ratio 2 with no DPI factor gives a gap half-size of 2 and 68×48 tiles. A positive
    ''' monitordpixfactor further scales the x values, and monitordpiyfactor scales the y values.
    ''' </summary>
    Private Sub updatedesign()
        drawpointx = 1 * ratioproperty
        drawpointy = 1 * ratioproperty
        drawimagewidth = 34 * ratioproperty
        drawimageheight = 24 * ratioproperty
        If monitordpixfactor > 0 Then
            drawpointx = CInt(drawpointx * monitordpixfactor)
            drawpointy = CInt(drawpointy * monitordpiyfactor)
            drawimagewidth = CInt(drawimagewidth * monitordpixfactor)
            drawimageheight = CInt(drawimageheight * monitordpiyfactor)
        End If
    End Sub
    ''' <summary>
    ''' Uses inclusive midpoints, so the centre lines belong to the upper-left cells. Example for a
    ''' 34×24 tile: (20, 10) has y ≤ 12 and x &gt; 17, which gives cell 2.
    ''' </summary>
    Private Function getquadsubmonitorforpoint(ByVal p As Point) As Integer
        If p.Y <= drawimageheight / 2 Then
            If p.X <= drawimagewidth / 2 Then
                Return 1
            Else
                Return 2
            End If
        Else
            If p.X <= drawimagewidth / 2 Then
                Return 3
            Else
                Return 4
            End If
        End If
    End Function
    ''' <summary>
    ''' The thresholds are fractional thirds, compared inclusively. Example for a 34×24 tile: (25,
    ''' 15) has 8 &lt; y ≤ 16, the middle row, and x &gt; 22.67, which gives cell 6.
    ''' </summary>
    Private Function gettriplesubmonitorforpoint(ByVal p As Point) As Integer
        If p.Y <= drawimageheight / 3 Then
            If p.X <= drawimagewidth / 3 Then
                Return 1
            Else
                If p.X <= 2 * drawimagewidth / 3 Then
                    Return 2
                Else
                    Return 3
                End If
            End If
        Else
            If p.Y <= 2 * drawimageheight / 3 Then
                If p.X <= drawimagewidth / 3 Then
                    Return 4
                Else
                    If p.X <= 2 * drawimagewidth / 3 Then
                        Return 5
                    Else
                        Return 6
                    End If
                End If
            Else
                If p.X <= drawimagewidth / 3 Then
                    Return 7
                Else
                    If p.X <= 2 * drawimagewidth / 3 Then
                        Return 8
                    Else
                        Return 9
                    End If
                End If
            End If
        End If
    End Function
#End Region

#Region "enums"
    ''' <summary>
    ''' Design lets the user select any tile and shows monitor numbers; Runtime shows server and
    ''' device labels and split-tile cells.
    ''' </summary>
    Enum ModeEnum
        Design = 0
        Runtime = 1
    End Enum
#End Region

End Class
