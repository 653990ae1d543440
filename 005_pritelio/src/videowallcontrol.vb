' Draws a wall of monitor tiles in a grid and lets the user pick a tile or, at runtime, a cell
' inside a split tile. Callers size the grid with SetMode, then fill per-monitor layout codes with
' SetMonitor and per-cell server, device-or-URL and stream numbers with SetDevice. These calls can
' be batched between BeginUpdate and EndUpdate so only one repaint happens. OnPaint lays out the
' tiles from the current client size and stores the tile size and centering offsets. OnMouseDown
' and OnMouseDoubleClick reuse those stored values for hit testing, so clicks only map correctly
' after a paint. Clicks update the selected monitor and sub-monitor and raise events that carry no
' data, so handlers read SelectedMonitor and SelectedSubMonitor.
Imports System.Drawing.Drawing2D
Imports telmevia.Skin
Imports atscomm

Public Class VideoWallControl
    Inherits telmevia.SkinUserControl

    ''' <summary>
    ''' DESIGN shows every tile with its number and lets any tile be selected. RUNTIME shows
    ''' captions of configured tiles, split grids and sub-cell selection.
    ''' </summary>
    Public Enum OperationMode
        DESIGN
        RUNTIME
    End Enum

#Region "private constants"

    ''' <summary>
    ''' Upper bounds of the grid that fix the array sizes below: 192 monitors with up to 16 cells
    ''' each.
    ''' </summary>
    Private Const MAXCOLUMNS As Integer = 16
    Private Const MAXROWS As Integer = 12

    ''' <summary>
    ''' Largest and smallest tile size in pixels at a DPI factor of 1. Both pairs have the 10:7
    ''' proportion used as the aspect ratio in OnPaint, and Updatedesign scales them by DPI and
    ''' triples them in RUNTIME.
    ''' </summary>
    Private Const MAXWBASE As Integer = 200
    Private Const MAXHBASE As Integer = 140

    Private Const MINWBASE As Integer = 60
    Private Const MINHBASE As Integer = 42

#End Region

#Region "events"

    Public Event MonitorClickEx()
    ''' <summary>
    ''' MonitorDoubleClickEx does not change the selection itself; it relies on the preceding
    ''' mouse-down having set it.
    ''' </summary>
    Public Event MonitorDoubleClickEx()

#End Region

#Region "private members"

    ''' <summary>
    ''' One-based monitor number in row-major order, 0 when nothing is selected.
    ''' </summary>
    Private selectedmonitorproperty As Integer
    ''' <summary>
    ''' One-based cell within a split tile, 0 meaning the whole tile.
    ''' </summary>
    Private selectedsubmonitorproperty As Integer

    Private modeproperty As OperationMode

    ''' <summary>
    ''' Gap unit in pixels: tiles are separated from each other and from the control edges by twice
    ''' this value. Updatedesign rescales it by DPI.
    ''' </summary>
    Private drawpointx As Integer = 1
    Private drawpointy As Integer = 1

    ''' <summary>
    ''' Tile size and centering offsets computed by the last OnPaint and reused by the mouse
    ''' handlers and sub-cell helpers.
    ''' </summary>
    Private drawimagewidth As Integer
    Private drawimageheight As Integer

    Private drawoffsetx As Integer
    Private drawoffsety As Integer

    Private wallcolumns As Integer
    Private wallrows As Integer
    ''' <summary>
    ''' Layout code per monitor at index monitor - 1: 0 inactive, 1 single picture, 2 single with a
    ''' corner dot, and 3, 4 and 5 split into 2x2, 3x3 and 4x4 cells.
    ''' </summary>
    Private wallconfiguration(MAXCOLUMNS * MAXROWS - 1) As Integer

    ''' <summary>
    ''' Indexed by zero-based monitor and zero-based cell; 16 cells covers the 4x4 split. A positive
    ''' server number makes getwalltext show device and server, otherwise the device-or-URL number
    ''' is looked up in urltexts.
    ''' </summary>
    Private wallserver(MAXCOLUMNS * MAXROWS - 1, MAXCOLUMNS - 1) As Short
    Private walldeviceorurl(MAXCOLUMNS * MAXROWS - 1, MAXCOLUMNS - 1) As Integer
    Private wallstream(MAXCOLUMNS * MAXROWS - 1, MAXCOLUMNS - 1) As Integer

    ''' <summary>
    ''' Set between BeginUpdate and EndUpdate to suppress the repaint in SetMonitor and SetDevice.
    ''' </summary>
    Private updating As Boolean

    ''' <summary>
    ''' Tile size bounds after DPI and mode scaling; drawminsize also drives MinimumSize in SetMode.
    ''' </summary>
    Private drawmaxsize As Size
    Private drawminsize As Size

    ''' <summary>
    ''' Captions for entries whose server number is 0, keyed by the device-or-URL number.
    ''' </summary>
    Private urltexts As New Dictionary(Of Integer, String)

#End Region

#Region "construction and destruction"

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' User painting with double buffering keeps the full-surface fill from flickering.
        ' ResizeRedraw repaints on every resize because the tile layout depends on the client
        ' size.
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

#End Region

#Region "properties"

    Public ReadOnly Property SelectedMonitor As Integer
        Get
            Return selectedmonitorproperty
        End Get
    End Property

    Public ReadOnly Property SelectedSubMonitor As Integer
        Get
            Return selectedsubmonitorproperty
        End Get
    End Property

    ''' <summary>
    ''' Changing the mode repaints but does not rerun Updatedesign, so the tripled RUNTIME size
    ''' bounds only apply if Mode is set before the handle is created.
    ''' </summary>
    Public Property Mode As OperationMode
        Get
            Return modeproperty
        End Get
        Set(value As OperationMode)
            modeproperty = value
            Refresh()
        End Set
    End Property

#End Region

#Region "public methods"

    ''' <summary>
    ''' Clears the selection and every layout and device array, since ReDim without Preserve
    ''' zero-fills them. Callers must therefore reapply SetMonitor and SetDevice afterwards, and no
    ''' repaint happens here.
    ''' </summary>
    Public Sub SetMode(columns As Integer, rows As Integer)
        selectedmonitorproperty = 0
        selectedsubmonitorproperty = 0

        wallcolumns = columns
        wallrows = rows

        ReDim wallconfiguration(MAXCOLUMNS * MAXROWS - 1)

        ReDim wallserver(MAXCOLUMNS * MAXROWS - 1, MAXCOLUMNS - 1)
        ReDim walldeviceorurl(MAXCOLUMNS * MAXROWS - 1, MAXCOLUMNS - 1)
        ReDim wallstream(MAXCOLUMNS * MAXROWS - 1, MAXCOLUMNS - 1)

        ' With a zero dimension no grid is drawn, so no minimum applies.
        If wallcolumns = 0 OrElse wallrows = 0 Then
            Me.MinimumSize = New Size(0, 0)
        Else
            ' Column count times the minimum tile width plus columns+1 gaps of 2*drawpointx. For 4
            ' columns at DPI factor 1 in DESIGN this is 4*60 + 5*2 = 250. drawminsize is only set
            ' by Updatedesign on handle creation, so before that only the gaps count.
            Dim w As Integer = wallcolumns * drawminsize.Width + (wallcolumns + 1) * drawpointx * 2
            Dim h As Integer = wallrows * drawminsize.Height + (wallrows + 1) * drawpointy * 2
            Me.MinimumSize = New Size(w, h)
        End If
    End Sub

    Public Sub GetMode(ByRef columns As Integer, ByRef rows As Integer)
        columns = wallcolumns
        rows = wallrows
    End Sub

    ''' <summary>
    ''' A single flag rather than a counter; EndUpdate always clears it and repaints.
    ''' </summary>
    Public Sub BeginUpdate()
        updating = True
    End Sub

    Public Sub EndUpdate()
        updating = False
        Refresh()
    End Sub

    ''' <summary>
    ''' Monitor is one-based. An active value of 1 with a submode of 4, 9 or 16 is stored as layout
    ''' code 3, 4 or 5; any other submode keeps 1, and other active values are stored unchanged.
    ''' Numbers above the grid size are ignored.
    ''' </summary>
    Public Sub SetMonitor(monitor As Integer, active As Integer, submode As Integer)
        If monitor <= wallcolumns * wallrows Then
            wallconfiguration(monitor - 1) = active
            If active = 1 Then
                If submode = 4 Then wallconfiguration(monitor - 1) = 3
                If submode = 9 Then wallconfiguration(monitor - 1) = 4
                If submode = 16 Then wallconfiguration(monitor - 1) = 5
            End If

            ' At runtime a reconfigured tile may no longer have the cell the selection pointed to,
            ' so the selection is dropped.
            If modeproperty = OperationMode.RUNTIME AndAlso monitor = selectedmonitorproperty Then
                selectedmonitorproperty = 0
                selectedsubmonitorproperty = 0
            End If

            If Not updating Then
                Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reverses SetMonitor's encoding: code 0 gives submode 0, and codes 1 and 2 give submode 1
    ''' with the code as active. Codes 3, 4 and 5 give active 1 with submode 4, 9 or 16.
    ''' </summary>
    Public Sub GetMonitor(monitor As Integer, ByRef active As Integer, ByRef submode As Integer)
        active = wallconfiguration(monitor - 1)
        If active = 0 Then
            submode = 0
        Else
            submode = 1
        End If
        If active = 3 Then
            active = 1
            submode = 4
        End If
        If active = 4 Then
            active = 1
            submode = 9
        End If
        If active = 5 Then
            active = 1
            submode = 16
        End If
    End Sub

    ''' <summary>
    ''' Submonitor 0 and 1 address the same first cell, so a whole-tile device and the first split
    ''' cell share storage.
    ''' </summary>
    Public Sub SetDevice(monitor As Integer, submonitor As Integer, serverid As Short, deviceorurlid As Integer, streamid As Integer)
        If submonitor = 0 Then
            wallserver(monitor - 1, 0) = serverid
            walldeviceorurl(monitor - 1, 0) = deviceorurlid
            wallstream(monitor - 1, 0) = streamid
        Else
            wallserver(monitor - 1, submonitor - 1) = serverid
            walldeviceorurl(monitor - 1, submonitor - 1) = deviceorurlid
            wallstream(monitor - 1, submonitor - 1) = streamid
        End If
        If Not updating Then
            Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Reads the slots SetDevice writes, with the same mapping of submonitor 0 to the first cell.
    ''' </summary>
    Public Sub GetDevice(monitor As Integer, submonitor As Integer, ByRef serverid As Short, ByRef deviceorurlid As Integer, ByRef streamid As Integer)
        If submonitor = 0 Then
            serverid = wallserver(monitor - 1, 0)
            deviceorurlid = walldeviceorurl(monitor - 1, 0)
            streamid = wallstream(monitor - 1, 0)
        Else
            serverid = wallserver(monitor - 1, submonitor - 1)
            deviceorurlid = walldeviceorurl(monitor - 1, submonitor - 1)
            streamid = wallstream(monitor - 1, submonitor - 1)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the caller's dictionary itself, so later changes to it show on the next paint; no
    ''' repaint is triggered here.
    ''' </summary>
    Public Sub SetURLTexts(texts As Dictionary(Of Integer, String))
        urltexts = texts
    End Sub

#End Region

#Region "protected methods"

    ''' <summary>
    ''' DPI factors are read once the handle exists, so the tile bounds and gap unit are computed
    ''' here.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)

        Updatedesign()
    End Sub

    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        ' The whole surface is cleared first; with no grid nothing else is drawn.
        e.Graphics.FillRectangle(skinfacedarkbrush, ClientRectangle)

        If wallrows = 0 OrElse wallcolumns = 0 Then
            Return
        End If

        Dim format As New StringFormat
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center
        format.Trimming = StringTrimming.EllipsisCharacter
        format.FormatFlags = format.FormatFlags Or StringFormatFlags.NoWrap

        ' Largest tile that fits: client size minus the columns+1 (rows+1) gaps, divided by the
        ' count, then clamped to the size bounds. Example at DPI factor 1 in DESIGN with a 500x300
        ' client, 3 columns and 2 rows: w = 492\3 = 164, and h = 294\2 = 147, clamped to 140.
        Dim w As Integer = (Width - (wallcolumns + 1) * drawpointx * 2) \ wallcolumns
        Dim h As Integer = (Height - (wallrows + 1) * drawpointy * 2) \ wallrows

        If w > drawmaxsize.Width Then
            w = drawmaxsize.Width
        ElseIf w < drawminsize.Width Then
            w = drawminsize.Width
        End If

        If h > drawmaxsize.Height Then
            h = drawmaxsize.Height
        ElseIf h < drawminsize.Height Then
            h = drawminsize.Height
        End If

        ' 10:7, the same proportion as the base size constants; the longer side is cut down to
        ' keep it. Continuing the example, 164/140 is below the ratio, so h = Floor(164/1.4286) =
        ' 114.
        Dim ratio As Double = 1.4285714285714286

        If w / h >= ratio Then
            w = Math.Floor(h * ratio)
        Else
            h = Math.Floor(w / ratio)
        End If

        drawimagewidth = w
        drawimageheight = h

        ' Centers the grid; in the example offsetx = (500-492-8)/2 = 0 and offsety = (300-228-6)/2
        ' = 33. When tiles were raised to the minimum size the grid can exceed the client area,
        ' and the offset becomes negative.
        drawoffsetx = (Width - wallcolumns * drawimagewidth - (wallcolumns + 1) * drawpointx * 2) / 2
        drawoffsety = (Height - wallrows * drawimageheight - (wallrows + 1) * drawpointy * 2) / 2

        ' Caption font sizes in pixels are a third and a quarter of the tile height divided by
        ' 3.5, each clamped to 10 to 18 pixels scaled by DPI. For h = 114, f0 is about 10.9 and f1
        ' rises to the 10 minimum.
        Dim f0 As Single = drawimageheight / 3.0F / 3.5F
        Dim f1 As Single = drawimageheight / 4.0F / 3.5F

        Dim min As Single = 10.0F * monitordpiyfactor
        Dim max As Single = 18.0F * monitordpiyfactor

        If f0 < min Then
            f0 = min
        End If
        If f0 > max Then
            f0 = max
        End If

        If f1 < min Then
            f1 = min
        End If
        If f1 > max Then
            f1 = max
        End If

        Dim f As New Font(Font.FontFamily, f0, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim f2 As New Font(Font.FontFamily, f1, FontStyle.Regular, GraphicsUnit.Pixel)
        Dim fbrush As New SolidBrush(Color.FromArgb(101, 101, 101))

        Dim x, y, monitor As Integer
        Dim lightbrush, brush As SolidBrush
        Dim selected As Boolean

        Dim rc As Rectangle

        For row As Integer = 0 To wallrows - 1 Step 1
            ' Same position formula as the mouse handlers: offset plus row+1 gaps of 2*drawpointy
            ' plus the tiles above.
            y = drawoffsety + (row + 1) * drawpointy * 2 + row * drawimageheight
            For column As Integer = 0 To wallcolumns - 1 Step 1
                x = drawoffsetx + (column + 1) * drawpointx * 2 + column * drawimagewidth

                ' Zero-based and row-major: with 4 columns, row 1 column 2 gives index 6, shown as
                ' monitor 7.
                monitor = row * wallcolumns + column

                ' Inactive tiles get the pressed face colour to set them apart.
                lightbrush = skinfacelightbrush
                If wallconfiguration(monitor) = 0 Then
                    lightbrush = skinfacepressbrush
                End If

                e.Graphics.FillRectangle(lightbrush, x, y, drawimagewidth, drawimageheight)

                selected = False
                ' In RUNTIME only single-picture tiles (codes 1 and 2) get a full-tile highlight;
                ' split tiles highlight their selected cell further down.
                If selectedmonitorproperty = monitor + 1 Then
                    If modeproperty = OperationMode.DESIGN OrElse (modeproperty = OperationMode.RUNTIME AndAlso (wallconfiguration(monitor) = 1 OrElse wallconfiguration(monitor) = 2)) Then
                        e.Graphics.FillRectangle(skinselectbrushmodern, x, y, drawimagewidth, drawimageheight)
                        selected = True
                    End If
                End If

                ' Layout markers are a dot for code 2 and the cell count for split codes. DESIGN
                ' shows all of them, while RUNTIME shows only the dot.
                If modeproperty = OperationMode.DESIGN OrElse (modeproperty = OperationMode.RUNTIME AndAlso wallconfiguration(monitor) = 2) Then
                    brush = skintextbrush

                    Select Case wallconfiguration(monitor)
                        Case 2
                            draweventtype(e.Graphics, x, y, brush)
                        Case 3
                            drawnumerictype(e.Graphics, x, y, brush, 4)
                        Case 4
                            drawnumerictype(e.Graphics, x, y, brush, 9)
                        Case 5
                            drawnumerictype(e.Graphics, x, y, brush, 16)
                    End Select
                End If

                rc.X = x
                rc.Y = y
                rc.Width = drawimagewidth
                rc.Height = drawimageheight

                Select Case modeproperty

                    Case OperationMode.DESIGN
                        brush = skintextbrush

                        ' An unselected inactive tile draws its number in the light face colour
                        ' over the pressed background, so it looks faded.
                        If selected = False AndAlso wallconfiguration(monitor) = 0 Then
                            brush = skinfacelightbrush
                        End If

                        e.Graphics.DrawString(CStr(monitor + 1), Font, brush, rc, format)
                    Case OperationMode.RUNTIME
                        Select Case wallconfiguration(monitor)
                            Case 3
                                ' The cell highlight is painted before the captions so the text
                                ' stays on top.
                                If selectedmonitorproperty = monitor + 1 AndAlso selectedsubmonitorproperty > 0 Then
                                    Dim src As Rectangle = getsubmonitorbounds(2, selectedsubmonitorproperty)
                                    src.Offset(x, y)
                                    e.Graphics.FillRectangle(skinselectbrushmodern, src)
                                End If
                                Dim dst As Rectangle = getsubmonitorbounds(2, 1)
                                dst.Offset(x, y)
                                rc = dst
                                ' Captions sit one gap unit below the cell's top. The caption
                                ' index is zero-based, while getsubmonitorbounds takes a one-based
                                ' cell.
                                rc.Offset(0, drawpointy)
                                Dim wtext1 As String = getwalltext(monitor, 0)
                                If wtext1 <> "" Then
                                    e.Graphics.DrawString(wtext1, f, skintextbrush, rc, format)
                                End If
                                dst = getsubmonitorbounds(2, 2)
                                dst.Offset(x, y)
                                rc = dst
                                rc.Offset(0, drawpointy)
                                wtext1 = getwalltext(monitor, 1)
                                If wtext1 <> "" Then
                                    e.Graphics.DrawString(wtext1, f, skintextbrush, rc, format)
                                End If
                                dst = getsubmonitorbounds(2, 3)
                                dst.Offset(x, y)
                                rc = dst
                                rc.Offset(0, drawpointy)
                                wtext1 = getwalltext(monitor, 2)
                                If wtext1 <> "" Then
                                    e.Graphics.DrawString(wtext1, f, skintextbrush, rc, format)
                                End If
                                dst = getsubmonitorbounds(2, 4)
                                dst.Offset(x, y)
                                rc = dst
                                rc.Offset(0, drawpointy)
                                wtext1 = getwalltext(monitor, 3)
                                If wtext1 <> "" Then
                                    e.Graphics.DrawString(wtext1, f, skintextbrush, rc, format)
                                End If

                            Case 4
                                If selectedmonitorproperty = monitor + 1 AndAlso selectedsubmonitorproperty > 0 Then
                                    Dim src As Rectangle = getsubmonitorbounds(3, selectedsubmonitorproperty)
                                    src.Offset(x, y)
                                    e.Graphics.FillRectangle(skinselectbrushmodern, src)
                                End If
                                Dim submonitor As Integer
                                For crow As Integer = 0 To 2 Step 1
                                    For ccolumn As Integer = 0 To 2 Step 1
                                        ' One-based cell number for the bounds; the stored device
                                        ' uses the zero-based index 3*crow+ccolumn.
                                        submonitor = 3 * crow + ccolumn + 1
                                        Dim dst As Rectangle = getsubmonitorbounds(3, submonitor)
                                        dst.Offset(x, y)
                                        rc = dst
                                        rc.Offset(0, drawpointy)
                                        Dim wtext1 As String = getwalltext(monitor, 3 * crow + ccolumn)
                                        If wtext1 <> "" Then
                                            e.Graphics.DrawString(wtext1, f, skintextbrush, rc, format)
                                        End If
                                    Next ccolumn
                                Next crow
                            ' 4x4 cells use the smaller font f2 for their captions.
                            Case 5
                                If selectedmonitorproperty = monitor + 1 AndAlso selectedsubmonitorproperty > 0 Then
                                    Dim src As Rectangle = getsubmonitorbounds(4, selectedsubmonitorproperty)
                                    src.Offset(x, y)
                                    e.Graphics.FillRectangle(skinselectbrushmodern, src)
                                End If
                                Dim submonitor As Integer
                                For crow As Integer = 0 To 3 Step 1
                                    For ccolumn As Integer = 0 To 3 Step 1
                                        submonitor = 4 * crow + ccolumn + 1
                                        Dim dst As Rectangle = getsubmonitorbounds(4, submonitor)
                                        dst.Offset(x, y)
                                        rc = dst
                                        rc.Offset(0, drawpointy)
                                        Dim wtext1 As String = getwalltext(monitor, 4 * crow + ccolumn)
                                        If wtext1 <> "" Then
                                            e.Graphics.DrawString(wtext1, f2, skintextbrush, rc, format)
                                        End If
                                    Next ccolumn
                                Next crow
                            Case Else
                                ' Codes 1 and 2 show a single caption centered in the whole tile;
                                ' inactive tiles show nothing.
                                If wallconfiguration(monitor) > 0 Then
                                    Dim wtext1 As String = getwalltext(monitor, 0)
                                    If wtext1 <> "" Then
                                        e.Graphics.DrawString(wtext1, f, skintextbrush, rc, format)
                                    End If
                                End If
                        End Select

                End Select

                ' Divider lines, drawpointx or drawpointy thick, are drawn at each 1/n of the tile
                ' after the captions, so they paint over overflowing text. Positions use the same
                ' rounding as getsubmonitorbounds, so the lines align with cell edges.
                If modeproperty = OperationMode.RUNTIME Then
                    If wallconfiguration(monitor) = 3 Then
                        Dim line As Single = drawimagewidth / 2.0F
                        Dim lineh As Single = drawimageheight / 2.0F
                        e.Graphics.FillRectangle(fbrush, helpround(x + line), y, drawpointx, drawimageheight)
                        e.Graphics.FillRectangle(fbrush, x, helpround(y + lineh), drawimagewidth, drawpointy)
                    End If
                    If wallconfiguration(monitor) = 4 Then
                        Dim line As Single = drawimagewidth / 3.0F
                        Dim lineh As Single = drawimageheight / 3.0F
                        e.Graphics.FillRectangle(fbrush, helpround(x + line), y, drawpointx, drawimageheight)
                        e.Graphics.FillRectangle(fbrush, helpround(x + 2 * line), y, drawpointx, drawimageheight)
                        e.Graphics.FillRectangle(fbrush, x, helpround(y + lineh), drawimagewidth, drawpointy)
                        e.Graphics.FillRectangle(fbrush, x, helpround(y + 2 * lineh), drawimagewidth, drawpointy)
                    End If
                    If wallconfiguration(monitor) = 5 Then
                        Dim line As Single = drawimagewidth / 4.0F
                        Dim lineh As Single = drawimageheight / 4.0F
                        e.Graphics.FillRectangle(fbrush, helpround(x + line), y, drawpointx, drawimageheight)
                        e.Graphics.FillRectangle(fbrush, helpround(x + 2 * line), y, drawpointx, drawimageheight)
                        e.Graphics.FillRectangle(fbrush, helpround(x + 3 * line), y, drawpointx, drawimageheight)
                        e.Graphics.FillRectangle(fbrush, x, helpround(y + lineh), drawimagewidth, drawpointy)
                        e.Graphics.FillRectangle(fbrush, x, helpround(y + 2 * lineh), drawimagewidth, drawpointy)
                        e.Graphics.FillRectangle(fbrush, x, helpround(y + 3 * lineh), drawimagewidth, drawpointy)
                    End If
                End If

            Next column
        Next row

        ' The fonts, brush and format were created for this paint only and are released here.
        f.Dispose()
        f2.Dispose()
        fbrush.Dispose()

        format.Dispose()
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)

        ' Uses the tile geometry from the last paint. Only the first tile containing the point is
        ' handled; clicks in gaps or outside the grid change nothing.
        If wallrows = 0 OrElse wallcolumns = 0 Then
            Return
        End If

        Dim rc As New Rectangle
        rc.Width = drawimagewidth
        rc.Height = drawimageheight
        Dim mon As Integer
        For row As Integer = 0 To wallrows - 1 Step 1
            rc.Y = drawoffsety + (row + 1) * drawpointy * 2 + row * drawimageheight
            For column As Integer = 0 To wallcolumns - 1 Step 1
                rc.X = drawoffsetx + (column + 1) * drawpointx * 2 + column * drawimagewidth
                mon = row * wallcolumns + column
                If rc.Contains(e.X, e.Y) Then
                    If modeproperty = OperationMode.DESIGN Then
                        selectedmonitorproperty = mon + 1
                        selectedsubmonitorproperty = 0
                        Refresh()

                        RaiseEvent MonitorClickEx()
                    End If
                    If modeproperty = OperationMode.RUNTIME Then
                        ' At runtime inactive tiles cannot be selected. For split tiles the point
                        ' is made relative to the tile corner and mapped to a cell; codes 1 and 2
                        ' select the whole tile.
                        If wallconfiguration(mon) > 0 Then
                            If wallconfiguration(mon) = 3 Then
                                selectedmonitorproperty = mon + 1
                                selectedsubmonitorproperty = getquadsubmonitorforpoint(New Point(e.X - rc.X, e.Y - rc.Y))
                            ElseIf wallconfiguration(mon) = 4 Then
                                selectedmonitorproperty = mon + 1
                                selectedsubmonitorproperty = gettriplesubmonitorforpoint(New Point(e.X - rc.X, e.Y - rc.Y))
                            ElseIf wallconfiguration(mon) = 5 Then
                                selectedmonitorproperty = mon + 1
                                selectedsubmonitorproperty = getsixteensubmonitorforpoint(New Point(e.X - rc.X, e.Y - rc.Y))
                            Else
                                selectedmonitorproperty = mon + 1
                                selectedsubmonitorproperty = 0
                            End If
                            Refresh()

                            RaiseEvent MonitorClickEx()
                        End If
                    End If
                    Return
                End If
            Next column
        Next row
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
        MyBase.OnMouseDoubleClick(e)

        ' Same hit test as OnMouseDown; in RUNTIME a double-click on an inactive tile raises
        ' nothing.
        If wallrows = 0 OrElse wallcolumns = 0 Then
            Return
        End If

        Dim rc As New Rectangle
        rc.Width = drawimagewidth
        rc.Height = drawimageheight
        Dim mon As Integer
        For row As Integer = 0 To wallrows - 1 Step 1
            rc.Y = drawoffsety + (row + 1) * drawpointy * 2 + row * drawimageheight
            For column As Integer = 0 To wallcolumns - 1 Step 1
                rc.X = drawoffsetx + (column + 1) * drawpointx * 2 + column * drawimagewidth
                mon = row * wallcolumns + column
                If rc.Contains(e.X, e.Y) Then
                    If modeproperty = OperationMode.DESIGN Then
                        RaiseEvent MonitorDoubleClickEx()
                    End If
                    If modeproperty = OperationMode.RUNTIME Then
                        If wallconfiguration(mon) > 0 Then
                            RaiseEvent MonitorDoubleClickEx()
                        End If
                    End If
                    Return
                End If
            Next column
        Next row
    End Sub

#End Region

#Region "private methods"

    ''' <summary>
    ''' The gap unit and size bounds are scaled by the DPI factors, and the Integer assignments
    ''' round the products. RUNTIME triples the bounds, so at factor 1 the 60x42 minimum becomes
    ''' 180x126.
    ''' </summary>
    Private Sub Updatedesign()
        drawpointx = 1.0F * monitordpixfactor
        drawpointy = 1.0F * monitordpiyfactor

        drawmaxsize.Width = MAXWBASE * monitordpixfactor
        drawmaxsize.Height = MAXHBASE * monitordpiyfactor

        drawminsize.Width = MINWBASE * monitordpixfactor
        drawminsize.Height = MINHBASE * monitordpiyfactor

        If Mode = OperationMode.RUNTIME Then
            drawmaxsize.Width *= 3
            drawmaxsize.Height *= 3

            drawminsize.Width *= 3
            drawminsize.Height *= 3
        End If
    End Sub


    ''' <summary>
    ''' Halves the tile; because of &lt;=, a point exactly on a divider belongs to the
    ''' lower-numbered cell. Cells are numbered 1 to 4 row by row, so with width 164, x = 82 still
    ''' falls in cell 1 or 3.
    ''' </summary>
    Private Function getquadsubmonitorforpoint(p As Point) As Integer
        If p.Y <= (drawimageheight / 2.0) Then
            If p.X <= (drawimagewidth / 2.0) Then
                Return 1
            End If
            Return 2
        End If
        If p.X <= (drawimagewidth / 2.0) Then
            Return 3
        End If
        Return 4
    End Function

    ''' <summary>
    ''' Same scheme with thirds, cells 1 to 9 row by row.
    ''' </summary>
    Private Function gettriplesubmonitorforpoint(p As Point) As Integer
        If p.Y <= (drawimageheight / 3.0) Then
            If p.X <= (drawimagewidth / 3.0) Then
                Return 1
            End If
            If p.X <= ((2 * drawimagewidth) / 3.0) Then
                Return 2
            End If
            Return 3
        End If
        If p.Y <= ((2 * drawimageheight) / 3.0) Then
            If p.X <= (drawimagewidth / 3.0) Then
                Return 4
            End If
            If p.X <= ((2 * drawimagewidth) / 3.0) Then
                Return 5
            End If
            Return 6
        End If
        If p.X <= (drawimagewidth / 3.0) Then
            Return 7
        End If
        If p.X <= ((2 * drawimagewidth) / 3.0) Then
            Return 8
        End If
        Return 9
    End Function

    ''' <summary>
    ''' Same scheme with quarters, cells 1 to 16 row by row.
    ''' </summary>
    Private Function getsixteensubmonitorforpoint(p As Point) As Integer
        If p.Y <= (drawimageheight / 4.0) Then
            If p.X <= (drawimagewidth / 4.0) Then
                Return 1
            End If
            If p.X <= ((2 * drawimagewidth) / 4.0) Then
                Return 2
            End If
            If p.X <= ((3 * drawimagewidth) / 4.0) Then
                Return 3
            End If
            Return 4
        End If
        If p.Y <= ((2 * drawimageheight) / 4.0) Then
            If p.X <= (drawimagewidth / 4.0) Then
                Return 5
            End If
            If p.X <= ((2 * drawimagewidth) / 4.0) Then
                Return 6
            End If
            If p.X <= ((3 * drawimagewidth) / 4.0) Then
                Return 7
            End If
            Return 8
        End If
        If p.Y <= ((3 * drawimageheight) / 4.0) Then
            If p.X <= (drawimagewidth / 4.0) Then
                Return 9
            End If
            If p.X <= ((2 * drawimagewidth) / 4.0) Then
                Return 10
            End If
            If p.X <= ((3 * drawimagewidth) / 4.0) Then
                Return 11
            End If
            Return 12
        End If
        If p.X <= (drawimagewidth / 4.0) Then
            Return 13
        End If
        If p.X <= ((2 * drawimagewidth) / 4.0) Then
            Return 14
        End If
        If p.X <= ((3 * drawimagewidth) / 4.0) Then
            Return 15
        End If
        Return 16
    End Function

    ''' <summary>
    ''' Maps a one-based cell number to row and column: for count 3 and cell 6, row = 5\3 = 1 and
    ''' column = 6-3-1 = 2. Both edges are rounded and the width is their difference, so
    ''' neighbouring cells touch without gap or overlap. With width 164, column 2 spans 109 to 164,
    ''' width 55, relative to the tile corner.
    ''' </summary>
    Private Function getsubmonitorbounds(count As Integer, submonitor As Integer) As Rectangle
        Dim row As Integer = (submonitor - 1) \ count
        Dim column As Integer = submonitor - row * count - 1

        Dim w As Double = (drawimagewidth / count)
        Dim h As Double = (drawimageheight / count)

        Dim rc As Rectangle
        rc.X = helpround(column * w)
        rc.Y = helpround(row * h)
        rc.Width = helpround(column * w + w) - rc.X
        rc.Height = helpround(row * h + h) - rc.Y

        Return rc
    End Function

    Private Sub draweventtype(g As Graphics, startx As Integer, starty As Integer, brush As SolidBrush)
        ' Anti-aliasing is turned on for the dot only, and the caller's smoothing mode is restored
        ' afterwards.
        Dim sm As SmoothingMode = g.SmoothingMode
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim rc As New Rectangle
        ' A 7 by 7 dot, DPI scaled, placed one scaled pixel in from the tile's top-left corner.
        rc.X = startx + CInt(1.0F * monitordpixfactor)
        rc.Y = starty + CInt(1.0F * monitordpiyfactor)
        rc.Width = 7.0F * monitordpixfactor
        rc.Height = 7.0F * monitordpiyfactor
        g.FillEllipse(brush, rc)
        g.SmoothingMode = sm
    End Sub

    Private Sub drawnumerictype(g As Graphics, startx As Integer, starty As Integer, brush As SolidBrush, count As Integer)
        ' The cell count in the control font at the tile's top-left corner.
        g.DrawString(Converter.ToString(count), Font, brush, New PointF(startx, starty))
    End Sub

    ''' <summary>
    ''' Index is the zero-based monitor and subindex the zero-based cell. A device-or-URL number of
    ''' 0 means an empty cell. With a server number above 0 the caption is the number and the server
    ''' on two lines, so device 12 on server 3 gives 12 then 3; otherwise it is the text registered
    ''' in urltexts, or empty if there is none.
    ''' </summary>
    Private Function getwalltext(index As Integer, subindex As Integer) As String
        Dim id As Integer = walldeviceorurl(index, subindex)
        If id = 0 Then
            Return ""
        End If
        Dim txt As String = ""
        If wallserver(index, subindex) > 0 Then
            txt = Converter.ToString(id) & vbCrLf & Converter.ToString(wallserver(index, subindex))
        Else
            Dim urltext As String = ""
            If urltexts.TryGetValue(id, urltext) Then
                txt = urltext
            End If
        End If
        Return txt
    End Function

    ''' <summary>
    ''' Rounds halves away from zero, 2.5 to 3, unlike the default banker's rounding that gives 2.
    ''' Cell bounds and divider lines both go through here, so they land on the same pixels.
    ''' </summary>
    Private Function helpround(d As Double) As Integer
        Return Math.Round(d, MidpointRounding.AwayFromZero)
    End Function

#End Region

End Class
