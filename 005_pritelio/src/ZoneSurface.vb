' A Windows Forms control that paints a camera bitmap stretched over its client area and lets the
' user draw, select, move, reshape and delete polygon or polyline zones on it, each zone with
' optional min and max size boxes centred in the control. Zone points are kept in the NeuralZone
' objects in units from 0 to COORBASE, which do not depend on the control's resolution. Parallel
' SortedLists, keyed by zone id, hold the on-screen GraphicsPath, a hit-test path and the closed
' flag, and they must stay in step with activezoneslist. The mouse handlers act as a small state
' machine: vertex drag, size-box drag, zone move and polyline drawing. Their results reach the
' host through events, and the host supplies new ids and names through ByRef event arguments.
Imports atscommon
Imports atscomm
Imports telmevia

Public Class ZoneSurface

    Inherits Control

    ''' <summary>
    ''' Raised before a drawn zone is stored; the handler must set id to a value not already in
    ''' activezoneslist, because SortedList.Add throws on a duplicate key.
    ''' </summary>
    Public Event ZoneAdded(ByRef id As Integer)
    Public Event ZoneRemoved(id As Integer)
    ''' <summary>
    ''' The handler confirms a new zone by setting name; if name stays empty, the zone is removed
    ''' again and ZoneRemoved is raised.
    ''' </summary>
    Public Event ZoneCreated(id As Integer, ByRef name As String)
    ''' <summary>
    ''' effect 1 means a zone was created (how 0) or deleted (how 1). effect 0 means a geometry
    ''' edit: how 0 vertex drag or removal, 1 size box drag, 2 zone move.
    ''' </summary>
    Public Event ZoneChanged(effect As Integer, how As Integer)
    ''' <summary>
    ''' Reports the zone that just became active, or id 0 with False and zeros when nothing is
    ''' active, so the host can update its controls.
    ''' </summary>
    Public Event ZoneProperties(id As Integer, min As Boolean, max As Boolean, geocolor As Integer, geolevel As Integer)

    ''' <summary>
    ''' Zone points and min/max sizes are stored on a 0..COORBASE scale per axis; for example, x 400
    ''' on an 800-pixel-wide control is stored as 50000.
    ''' </summary>
    Private Const COORBASE As Integer = 100000
    ''' <summary>
    ''' Caps both the number of zones and the number of points per zone or per polyline being drawn.
    ''' </summary>
    Private Const MAXZONES As Integer = 100

    Private Const POINTSIZE As Integer = 8

    ''' <summary>
    ''' GetPNGData returns Nothing for zones whose pixel bounds on the bitmap are narrower or
    ''' shorter than these.
    ''' </summary>
    Private Const FEATUREMINWIDTH As Integer = 20
    Private Const FEATUREMINHEIGHT As Integer = 20

    'properties and attributes
    Private bitmapdata As Byte()
    Private bitmapdatasize As Integer
    Private bitmapwidth As Integer
    Private bitmapheight As Integer
    Private bitmaporientation As Integer
    Private bitmapimage As Bitmap
    Private bitmapstream As System.IO.MemoryStream

    ''' <summary>
    ''' Zones of the current preset, keyed by id; the three lists below use the same keys and are
    ''' rebuilt whenever this list is reloaded or the control is resized.
    ''' </summary>
    Private activezoneslist As New SortedList(Of Integer, NeuralZone)
    Private activerealpathslist As New SortedList(Of Integer, Drawing2D.GraphicsPath)
    Private activemousepathslist As New SortedList(Of Integer, Drawing2D.GraphicsPath)
    Private activeclosedlist As New SortedList(Of Integer, Boolean)
    ''' <summary>
    ''' Polyline being drawn, in control pixels; Nothing when not drawing. Its last entry is a
    ''' floating point that follows the mouse.
    ''' </summary>
    Private activepointlist As List(Of Point)
    Private activeisnegative As Boolean
    Private activeisclosed As Boolean = True

    Private mywidth As Integer
    Private myheight As Integer

    ''' <summary>
    ''' Id of the zone being dragged as a whole; nonzero only between the MouseDown on a zone and
    ''' the next MouseUp.
    ''' </summary>
    Private mousemoveid As Integer
    Private mousemovepoint As Point
    ''' <summary>
    ''' Id of the selected zone, or 0 for none; the vertex indices below refer to this zone's real
    ''' path.
    ''' </summary>
    Private mouseactiveid As Integer
    Private mouseactivehoverpoint As Integer = -1
    Private mouseactivemovepoint As Integer = -1
    Private mouseactiveselectedpoint As Integer = -1
    ''' <summary>
    ''' Makes the next MouseUp be ignored, so a click that only deselects, or the end of a
    ''' double-click, does not add a polyline point.
    ''' </summary>
    Private mouseupfilter As Boolean
    Private mousehoverid As Integer

    Private positivecolor As Color
    Private negativecolor As Color
    Private activecolor As Color = Color.Orange

    Private allowlines As Boolean
    Private drawpenwidth As Integer
    Private activepreset As Integer

    ''' <summary>
    ''' Edge of the size box being dragged (0 top, 1 right, 2 bottom, 3 left) or -1; mouseobjectsize
    ''' tells which box, 1 for min and 2 for max.
    ''' </summary>
    Private mousesizecontext As Integer = -1
    Private mouseobjectsize As Integer

    Private mousesizepoint As Point

    ' C O N S T R U C T O R

    Public Sub New()

        MyBase.New()
        ' User painting with double buffering lets OnPaint redraw the image and all zones on every
        ' Refresh without flicker; ResizeRedraw repaints the whole control on resize.
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        namefont = New Font(Font, FontStyle.Bold)

    End Sub

    ' P U B L I C

    Public Sub SetColors(positive As Color, negative As Color)

        positivecolor = positive
        negativecolor = negative
        Refresh()

    End Sub

    Private currentpngdata As Byte()
    ''' <summary>
    ''' Renders zone points given on the 0..COORBASE scale onto the bitmap's own pixel size, not the
    ''' control size. Without mask it returns the whole frame as PNG; with mask it returns only the
    ''' zone's bounding box, with pixels outside the polygon left unpainted.
    ''' </summary>
    Public Function GetPNGData(points As PointF(), mask As Boolean) As Byte()

        If bitmapimage Is Nothing Then Return Nothing

        Dim zonepath As Drawing2D.GraphicsPath = makepath(makepointsabsolute(points, bitmapimage.Size), True)
        Dim bounds As Rectangle = Rectangle.Round(zonepath.GetBounds)
        If bounds.Width < FEATUREMINWIDTH OrElse bounds.Height < FEATUREMINHEIGHT Then
            zonepath.Dispose()
            Return Nothing
        End If

        Dim debugimage As Bitmap
        If Not mask Then
            debugimage = bitmapimage
        Else
            debugimage = createmaskedbitmap(zonepath, bounds)
        End If
        zonepath.Dispose()

        ' The PNG is re-encoded when nothing is cached or a mask is requested. Otherwise the last
        ' full-frame array is returned; a masked crop is not kept. Every SetBitmap clears it.
        Dim pngdata As Byte() = currentpngdata
        ' Masked crops are encoded on each call and not cached, because they depend on points; the
        ' full-frame PNG is encoded once per bitmap and reused.
        If pngdata Is Nothing OrElse mask Then
            Dim debugstream As New System.IO.MemoryStream
            debugimage.Save(debugstream, Imaging.ImageFormat.Png)
            pngdata = debugstream.ToArray
            debugstream.Close()
            If Not mask Then currentpngdata = pngdata
        End If

        ' Only the masked bitmap is disposed here; in the unmasked case debugimage is the
        ' control's own bitmapimage, which must stay alive.
        If mask Then debugimage.Dispose()

        Return pngdata

    End Function

    ''' <summary>
    ''' Moves the path so the bounds' top-left corner becomes (0,0) and copies just that part of the
    ''' image through a clip region; the caller's zonepath is changed by the transform.
    ''' </summary>
    Private Function createmaskedbitmap(zonepath As Drawing2D.GraphicsPath, bounds As Rectangle) As Bitmap

        Dim translatematrix As Drawing2D.Matrix = New Drawing2D.Matrix
        translatematrix.Translate(0 - bounds.X, 0 - bounds.Y)
        zonepath.Transform(translatematrix)
        translatematrix.Dispose()

        Dim zoneimage As New Bitmap(bounds.Width, bounds.Height, bitmapimage.PixelFormat)

        Dim zoneregion As New Region(zonepath)
        Dim zonegraphics As Graphics = Graphics.FromImage(zoneimage)
        zonegraphics.Clip = zoneregion

        zonegraphics.DrawImage(bitmapimage, New Rectangle(Point.Empty, bounds.Size), bounds, GraphicsUnit.Pixel)
        zonegraphics.Dispose()
        zoneregion.Dispose()

        Return zoneimage

    End Function

    ''' <summary>
    ''' Takes the given bitmap and stream as the current image, after releasing the previous ones;
    ''' the cached PNG is cleared so GetPNGData encodes again.
    ''' </summary>
    Public Sub SetBitmap(image As Bitmap, stream As System.IO.MemoryStream)

        If Not bitmapimage Is Nothing Then bitmapimage.Dispose()
        If Not bitmapstream Is Nothing Then bitmapstream.Close()

        bitmapimage = image
        bitmapstream = stream
        bitmapdatasize = stream.Length
        bitmapwidth = bitmapimage.Width
        bitmapheight = bitmapimage.Height
        bitmaporientation = 0
        currentpngdata = Nothing
        Invalidate()

    End Sub

    ''' <summary>
    ''' Decodes an encoded image from bytes. The stream is kept open in bitmapstream for the
    ''' bitmap's lifetime, since a Bitmap built from a stream reads from it. On a decode error the
    ''' surface shows the grey blank fill.
    ''' </summary>
    Public Sub SetBitmap(bitmap As Byte())

        If Not Me.bitmapimage Is Nothing Then Me.bitmapimage.Dispose()
        If Not bitmapstream Is Nothing Then bitmapstream.Close()

        bitmapstream = New System.IO.MemoryStream(bitmap)

        Try
            bitmapimage = New Bitmap(bitmapstream)
        Catch ex As Exception
            bitmapimage = Nothing
            currentpngdata = Nothing
            Invalidate()
            Return
        End Try

        bitmapdatasize = bitmap.Length
        bitmapwidth = bitmapimage.Width
        bitmapheight = bitmapimage.Height
        bitmaporientation = 0
        currentpngdata = Nothing
        Invalidate()

    End Sub

    ''' <summary>
    ''' Builds the image from raw 32-bit pixel rows: datasize bytes are copied straight into the
    ''' locked bitmap memory, so data must hold at least width*height*4 bytes. Orientation 1 turns
    ''' the result 180 degrees and mirrors it horizontally.
    ''' </summary>
    Public Sub SetBitmap(data As Byte(), datasize As Integer, width As Integer, height As Integer, orientation As Integer)

        If Not Me.bitmapimage Is Nothing Then Me.bitmapimage.Dispose()
        If Not bitmapstream Is Nothing Then bitmapstream.Close()

        bitmapdata = data
        bitmapdatasize = datasize
        bitmapwidth = width
        bitmapheight = height
        bitmaporientation = orientation
        bitmapimage = New Bitmap(width, height, Imaging.PixelFormat.Format32bppRgb)

        Dim bmpdat As Imaging.BitmapData = bitmapimage.LockBits(New Rectangle(0, 0, width, height), Imaging.ImageLockMode.ReadWrite, Imaging.PixelFormat.Format32bppRgb)
        Runtime.InteropServices.Marshal.Copy(data, 0, bmpdat.Scan0, datasize)
        bitmapimage.UnlockBits(bmpdat)
        If bitmaporientation = 1 Then bitmapimage.RotateFlip(RotateFlipType.Rotate180FlipX)
        currentpngdata = Nothing

    End Sub

    ''' <summary>
    ''' With a vertex selected, deletes that vertex; otherwise deletes the whole active zone.
    ''' Returns False when nothing is selected, while a zone drag is in progress, or when removal
    ''' would leave an open path with fewer than 2 points or a closed one with fewer than 3.
    ''' </summary>
    Public Function DeleteCommand() As Boolean

        If (mouseactiveselectedpoint = -1) AndAlso (mouseactiveid = 0) Then Return False
        If (mousemoveid > 0) Then Return False

        If (mouseactiveselectedpoint > -1) Then

            Dim activepath As Drawing2D.GraphicsPath = activerealpathslist(mouseactiveid)
            Dim closedregion As Boolean = activeclosedlist(mouseactiveid)

            'deselect the point
            If activepath.PathPoints.Length = 2 Then Return False
            If activepath.PathPoints.Length = 3 AndAlso closedregion Then Return False

            removepathpoint(mouseactiveid, mouseactiveselectedpoint)
            mouseactiveselectedpoint = -1

        Else

            activerealpathslist(mouseactiveid).Dispose()
            activemousepathslist(mouseactiveid).Dispose()
            activezoneslist.Remove(mouseactiveid)
            activerealpathslist.Remove(mouseactiveid)
            activemousepathslist.Remove(mouseactiveid)
            activeclosedlist.Remove(mouseactiveid)
            ' Raised before ZoneRemoved so the host clears its property controls while the id is
            ' still known.
            RaiseEvent ZoneProperties(0, False, False, 0, 0)
            RaiseEvent ZoneRemoved(mouseactiveid)
            mouseactiveid = 0
            mouseactivehoverpoint = -1
            mouseactivemovepoint = -1
            mouseactiveselectedpoint = -1
        End If

        Refresh()
        Return True

    End Function

    ''' <summary>
    ''' Before returning the internal list itself, not a copy, each zone's min and max sizes are
    ''' written into its string fields as "width height" in 0..COORBASE units.
    ''' </summary>
    Public Function GetZones(ByRef preset As Integer) As SortedList(Of Integer, NeuralZone)
        preset = activepreset
        For Each entry As KeyValuePair(Of Integer, NeuralZone) In activezoneslist
            Dim zone As NeuralZone = entry.Value
            zone.zoneobjectmin = Converter.ToString(zone.zoneminsize.Width) & " " & Converter.ToString(zone.zoneminsize.Height)
            zone.zoneobjectmax = Converter.ToString(zone.zonemaxsize.Width) & " " & Converter.ToString(zone.zonemaxsize.Height)
        Next
        Return activezoneslist
    End Function

    ''' <summary>
    ''' Keeps only zones whose zonepreset equals preset, then builds the screen and hit-test paths
    ''' from the relative points at the current control size. All selection state is reset because
    ''' old ids may no longer exist.
    ''' </summary>
    Public Sub SetZones(zonelist As SortedList(Of Integer, NeuralZone), lines As Boolean, penwidth As Integer, preset As Integer)

        activepreset = preset

        mouseactiveid = 0
        mouseactivehoverpoint = -1
        mouseactivemovepoint = -1
        mouseactiveselectedpoint = -1
        mousehoverid = 0

        disposepaths()
        activezoneslist.Clear()

        If Not zonelist Is Nothing Then
            For Each entry As KeyValuePair(Of Integer, NeuralZone) In zonelist
                If entry.Value.zonepreset = preset Then
                    activezoneslist.Add(entry.Key, entry.Value)
                End If
            Next
        End If

        allowlines = lines
        drawpenwidth = penwidth
        ' The 12-pixel pen, scaled by Skin.monitordpixfactor, widens open paths so a thin line
        ' gets a clickable band; the same width is used in every other place that builds hit-test
        ' paths.
        Dim pathpen As New Pen(Brushes.Black, 12 * Skin.monitordpixfactor)
        Dim realpath As Drawing2D.GraphicsPath
        Dim mousepath As Drawing2D.GraphicsPath

        For Each entry As KeyValuePair(Of Integer, NeuralZone) In activezoneslist
            realpath = makepath(makepointsabsolute(entry.Value.zonepoints), entry.Value.zoneclosed)
            mousepath = getmousepath(realpath, pathpen, entry.Value.zoneclosed)
            activerealpathslist.Add(entry.Key, realpath)
            activemousepathslist.Add(entry.Key, mousepath)
            activeclosedlist.Add(entry.Key, entry.Value.zoneclosed)
        Next
        pathpen.Dispose()

        If activezoneslist.Count > 0 Then Refresh()

    End Sub

    ''' <summary>
    ''' Only open zones have a direction; each call steps it 1 → -1 → 0 → 1 (2 wraps to -1), which
    ''' OnPaint draws as arrows on one side, the other side, or both.
    ''' </summary>
    Public Function UpdateDirection() As Boolean

        If mouseactiveid = 0 Then Return False

        Dim zone As NeuralZone = activezoneslist(mouseactiveid)

        If activeclosedlist(mouseactiveid) Then Return False

        zone.zonedirection += 1
        If zone.zonedirection = 2 Then zone.zonedirection = -1

        Refresh()
        Return True

    End Function

    ''' <summary>
    ''' Sets whether zones drawn from now on are closed polygons; OnMouseDoubleClick still forces
    ''' two-point zones open.
    ''' </summary>
    Public Sub SetClosed(closed As Boolean)

        activeisclosed = closed

    End Sub

    ''' <summary>
    ''' Inserts a vertex halfway between the selected vertex and the next one (the first one when
    ''' the last is selected) and selects the new vertex. Refused when the zone already has MAXZONES
    ''' points.
    ''' </summary>
    Public Function AddPoint() As Boolean

        If mouseactiveid = 0 OrElse mouseactiveselectedpoint = -1 OrElse activerealpathslist(mouseactiveid).PathPoints.Length = MAXZONES Then
            Return False
        End If

        addpathpoint(mouseactiveid, mouseactiveselectedpoint)
        mouseactiveselectedpoint += 1

        Refresh()
        Focus()

        Return True

    End Function

    ''' <summary>
    ''' Copies the active zone's properties out through the ByRef arguments; returns False and
    ''' leaves them unchanged when no zone is active.
    ''' </summary>
    Public Function GetZoneProperties(ByRef zoneid As Integer, ByRef zonename As String, ByRef zoneconfidence As Integer, ByRef zonetimestamp As Long, ByRef zonevalidity As Integer, ByRef zonegeocolor As Integer, ByRef zonegeoalpha As Integer, ByRef zonegeolevel As Integer, ByRef zonegeopolygon As String) As Boolean

        If mouseactiveid = 0 Then Return False

        zoneid = mouseactiveid
        With activezoneslist(mouseactiveid)
            zonename = .zonename
            zoneconfidence = .zoneconfidence
            zonetimestamp = .zonetimestamp
            zonevalidity = .zonevalidity
            zonegeocolor = .zonegeocolor
            zonegeoalpha = .zonegeoalpha
            zonegeolevel = .zonegeolevel
            zonegeopolygon = .zonegeopolygon
        End With
        Return True

    End Function

    ''' <summary>
    ''' Writes the given values onto the active zone object; does nothing when no zone is active.
    ''' </summary>
    Public Sub SetZoneProperties(name As String, confidence As Integer, validity As Integer, geocolor As Integer, geoalpha As Integer, geolevel As Integer, geopolygon As String)

        If mouseactiveid = 0 Then Exit Sub

        With activezoneslist(mouseactiveid)
            .zonename = name
            .zoneconfidence = confidence
            .zonevalidity = validity
            .zonegeocolor = geocolor
            .zonegeoalpha = geoalpha
            .zonegeolevel = geolevel
            .zonegeopolygon = geopolygon
        End With
        Refresh()

    End Sub

    ''' <summary>
    ''' Compares names ignoring case and skips the zone with id excludeid, so a zone being renamed
    ''' does not match itself.
    ''' </summary>
    Public Function ZoneNameExists(name As String, excludeid As Integer) As Boolean

        For Each entry As KeyValuePair(Of Integer, NeuralZone) In activezoneslist
            If entry.Key = excludeid Then Continue For
            If String.Compare(entry.Value.zonename, name, True) = 0 Then Return True
        Next
        Return False

    End Function

    ''' <summary>
    ''' Adds a default min size box of 10000 units, one tenth of the control on each axis, or
    ''' removes it by setting Size.Empty, which OnPaint and the mouse handlers treat as absent.
    ''' </summary>
    Public Function AddMinSize(add As Boolean) As Boolean

        If mouseactiveid = 0 Then Return False

        With activezoneslist(mouseactiveid)
            If add Then
                .zoneminsize = New Size(10000, 10000)
            Else
                .zoneminsize = Size.Empty
            End If
        End With
        Refresh()
        Return True

    End Function

    ''' <summary>
    ''' Same as AddMinSize but for the max box, whose default of 50000 units covers half the control
    ''' on each axis.
    ''' </summary>
    Public Function AddMaxSize(add As Boolean) As Boolean

        If mouseactiveid = 0 Then Return False

        With activezoneslist(mouseactiveid)
            If add Then
                .zonemaxsize = New Size(50000, 50000)
            Else
                .zonemaxsize = Size.Empty
            End If
        End With
        Refresh()
        Return True

    End Function

    ' P R O T E C T E D


    Protected Overrides Sub Dispose(disposing As Boolean)

        ' The stream is closed only after the bitmap built on it is disposed.
        If Not bitmapimage Is Nothing Then bitmapimage.Dispose()
        If Not bitmapstream Is Nothing Then bitmapstream.Close()
        namefont.Dispose()
        disposepaths()

        MyBase.Dispose(disposing)

    End Sub

    ''' <summary>
    ''' Left empty because OnPaint covers every pixel with the image or the grey fill, so painting a
    ''' background first would only cause flicker.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(pevent As System.Windows.Forms.PaintEventArgs)

    End Sub

    Dim namefont As Font
    ''' <summary>
    ''' Paints the image stretched to the control, then the zones with the hovered and the active
    ''' zone last so they lie on top. Closed zones are filled with half-transparent colour; open
    ''' zones are drawn as lines with direction arrows. Then the active zone's vertices, its size
    ''' boxes and the polyline being drawn are painted.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)

        MyBase.OnPaint(e)

        Dim screenwidth As Integer = Width
        Dim screenheight As Integer = Height

        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor

        ' NearestNeighbor is not confortable when zoomed in (bigger than 100%), but it is much faster
        ' So we use it because the wall monitor may hold thousands of megapixel from a camera
        ' The general user will not resize the image with the operating system functions (only the getzonemask is affected)
        ' Place image or blank screen on the Surface

        If screenwidth < 1200 AndAlso screenheight < 800 Then e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.Bilinear
        ' Draw object and areas

        If bitmapimage Is Nothing Then
            Dim blankbrush As New SolidBrush(Color.FromArgb(64, 64, 64))
            e.Graphics.FillRectangle(blankbrush, 0, 0, screenwidth, screenheight)
            blankbrush.Dispose()
        Else
            e.Graphics.DrawImage(bitmapimage, 0, 0, screenwidth, screenheight)
        End If

        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim positivepen As New Pen(positivecolor, drawpenwidth)
        Dim negativepen As New Pen(negativecolor, drawpenwidth)
        Dim positivecolorslash As Color = Color.FromArgb(128, positivecolor.R, positivecolor.G, positivecolor.B)
        Dim negativecolorslash As Color = Color.FromArgb(128, negativecolor.R, negativecolor.G, negativecolor.B)
        Dim activecolorslash As Color = Color.FromArgb(128, activecolor.R, activecolor.G, activecolor.B)
        Dim positivebrush As New SolidBrush(positivecolorslash)
        Dim negativebrush As New SolidBrush(negativecolorslash)
        Dim activebrush As New SolidBrush(activecolorslash)
        Dim nameformat As New StringFormat With {.LineAlignment = StringAlignment.Center}
        ' Length of the direction arrow shafts drawn on either side of a segment, in screen
        ' pixels.
        Dim gap As Single = (POINTSIZE + drawpenwidth) * Skin.monitordpixfactor

        Dim zones(activezoneslist.Count - 1 + 2) As NeuralZone  ' use array to store zones but keep one extra space for active and one extra for hover
        Dim index As Integer = 0
        For Each entry As KeyValuePair(Of Integer, NeuralZone) In activezoneslist
            If entry.Key = mouseactiveid Then
                zones(zones.Length - 1) = entry.Value
            ElseIf entry.Key = mousehoverid Then
                zones(zones.Length - 2) = entry.Value
            Else
                zones(index) = entry.Value
                index += 1
            End If
        Next

        For i As Integer = 0 To zones.Length - 1

            If zones(i) Is Nothing Then Continue For

            Dim zone As NeuralZone = zones(i)
            Dim zonepath As Drawing2D.GraphicsPath = activerealpathslist(zone.zoneid)
            Dim negative As Boolean = zone.zoneexclude
            Dim direction As Integer = zone.zonedirection
            Dim closed As Boolean = zone.zoneclosed
            Dim paintbrush As SolidBrush = If(negative, negativebrush, positivebrush)
            Dim mouseoveractive As Boolean = False

            If mouseactiveid = zone.zoneid OrElse mousehoverid = zone.zoneid Then
                mouseoveractive = True
                paintbrush = activebrush
            End If

            ' The line pen uses the fill brush colour at full opacity; hovered and active zones
            ' both take the orange active colour.
            Dim paintpen As New Pen(Color.FromArgb(255, paintbrush.Color), drawpenwidth)
            Dim paintpenactive = New Pen(Color.Red, drawpenwidth)

            Dim textbrush As SolidBrush

            If mouseoveractive Then
                textbrush = New SolidBrush(Color.Red)
            ElseIf closed Then
                ' Names inside closed zones get WhiteSmoke or a dark skin colour, chosen by
                ' gettextcolor from the brightness of the fill.
                textbrush = New SolidBrush(gettextcolor(paintpen.Color))
            Else
                textbrush = New SolidBrush(paintpen.Color)
            End If

            Dim namepoint As PointF
            Dim linenamepoint As PointF

            If closed Then

                namepoint = getcenterpoint(zonepath)
                nameformat.Alignment = StringAlignment.Center
                e.Graphics.FillPath(paintbrush, zonepath)

            Else

                nameformat.Alignment = StringAlignment.Near

                e.Graphics.DrawPath(paintpen, zonepath)

                For j As Integer = 0 To zonepath.PathPoints.Length - 2
                    Dim firstpoint As PointF = zonepath.PathPoints(j)
                    Dim lastpoint As PointF = zonepath.PathPoints(j + 1)
                    Dim currentpathline As PointF

                    ' Midpoint of the segment; each segment gets its own arrow there, drawn along
                    ' the perpendicular to the segment.
                    currentpathline.X = (firstpoint.X + lastpoint.X) / 2
                    currentpathline.Y = (firstpoint.Y + lastpoint.Y) / 2

                    Dim slope As PointF = getslope(firstpoint, lastpoint)
                    slope = getperpendicular(slope)

                    ' The first segment's midpoint and normal are kept to place the zone name
                    ' beside the line.
                    If j = 0 Then namepoint = currentpathline : linenamepoint = slope

                    Dim arrowtip As PointF
                    Dim arrowend As PointF

                    Dim pointsup As List(Of PointF) = Nothing
                    Dim pointsdown As List(Of PointF) = Nothing
                    ' Direction 1 draws an arrow from the line out along the normal; -1 draws it
                    ' out the other side; 0 draws a shaft across the line with heads at both ends.
                    ' With any other value nothing is assigned and a zero-length line is drawn.
                    Select Case direction
                        Case 1
                            arrowtip = currentpathline
                            arrowend = movepoint(currentpathline, slope, gap)
                            pointsup = getarrow(arrowtip, arrowend)
                        Case -1
                            arrowtip = currentpathline
                            arrowend = movepoint(currentpathline, swapslope(slope), gap)
                            pointsup = getarrow(arrowtip, arrowend)
                        Case 0
                            arrowtip = movepoint(currentpathline, slope, gap)
                            arrowend = movepoint(currentpathline, swapslope(slope), gap)
                            pointsup = getarrow(arrowtip, arrowend)
                            pointsdown = getarrow(arrowend, arrowtip)
                    End Select

                    e.Graphics.DrawLine(paintpen, arrowtip, arrowend)
                    If Not pointsup Is Nothing Then e.Graphics.DrawLines(paintpen, pointsup.ToArray)
                    If Not pointsdown Is Nothing Then e.Graphics.DrawLines(paintpen, pointsdown.ToArray)
                Next

                ' The normal is flipped to point rightwards, or straight down on a vertical
                ' normal, so left-aligned text starts away from the line rather than across it.
                linenamepoint = adaptfortext(linenamepoint)

                namepoint = movepoint(namepoint, linenamepoint, 2 * gap)

            End If

            If mouseactiveid = zone.zoneid Then

                Dim objectpointsize As New SizeF(POINTSIZE * Skin.monitordpixfactor, POINTSIZE * Skin.monitordpiyfactor)
                For j = 0 To zonepath.PathPoints.Length - 1
                    Dim currentpoint As PointF = zonepath.PathPoints(j)
                    Dim ellipse As New RectangleF(currentpoint.X - (POINTSIZE \ 2) * Skin.monitordpixfactor, currentpoint.Y - (POINTSIZE \ 2) * Skin.monitordpiyfactor, objectpointsize.Width, objectpointsize.Height)
                    ' The vertex under the mouse and the selected vertex are circled in red; all
                    ' others use the zone colour.
                    If j = mouseactivehoverpoint OrElse j = mouseactiveselectedpoint Then
                        e.Graphics.DrawEllipse(paintpenactive, ellipse)
                    Else
                        e.Graphics.DrawEllipse(paintpen, ellipse)
                    End If
                Next
            End If

            paintpen.Dispose()
            paintpenactive.Dispose()

            e.Graphics.DrawString(zone.zonename, namefont, textbrush, namepoint, nameformat)
            textbrush.Dispose()

        Next

        ' The size boxes are drawn only for the active zone, centred in the control whatever the
        ' zone's position.
        If mouseactiveid > 0 Then
            'we draw zoneminsize and zonemaxsize
            With activezoneslist(mouseactiveid)
                If Not .zoneminsize.IsEmpty Then
                    Dim sizepen As New Pen(Color.OrangeRed, drawpenwidth)
                    Dim rect = getcenteredrectfromsize(.zoneminsize)
                    e.Graphics.DrawRectangle(sizepen, rect)
                    sizepen.Dispose()
                End If
                If Not .zonemaxsize.IsEmpty Then
                    Dim sizepen As New Pen(Color.OrangeRed, drawpenwidth)
                    Dim rect = getcenteredrectfromsize(.zonemaxsize)
                    e.Graphics.DrawRectangle(sizepen, rect)
                    sizepen.Dispose()
                End If
            End With
        End If

        If Not activepointlist Is Nothing Then
            e.Graphics.DrawLines(If(activeisnegative, negativepen, positivepen), activepointlist.ToArray)
        End If

        nameformat.Dispose()
        positivepen.Dispose()
        negativepen.Dispose()
        positivebrush.Dispose()
        negativebrush.Dispose()
        activebrush.Dispose()

    End Sub

    ''' <summary>
    ''' Decides what a press starts, in this order: nothing while a polyline is being drawn, a
    ''' vertex drag, a size-box edge drag, or a zone move. Selection changes here, and
    ''' ZoneProperties is raised when the active zone changes.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)

        MyBase.OnMouseDown(e)
        Focus()

        If Not activepointlist Is Nothing Then
            Exit Sub
        End If

        ' Shift makes the press ignore zones, so the following MouseUp can start a new polyline
        ' even on top of an existing zone.
        Dim donewithshiftkey As Boolean = (Control.ModifierKeys And Keys.Shift) = Keys.Shift
        If mouseactiveid > 0 Then

            Dim zonepath As Drawing2D.GraphicsPath = activerealpathslist(mouseactiveid)
            Dim selectedpoint As Integer = getpointwithpoint(zonepath, e.Location)

            If Not selectedpoint = mouseactiveselectedpoint Then
                mouseactiveselectedpoint = selectedpoint
                Refresh()
            End If

            If selectedpoint > -1 Then
                mouseactivemovepoint = selectedpoint
                Exit Sub
            Else

                Dim context As Integer = -1
                Dim zone As NeuralZone = activezoneslist(mouseactiveid)
                If Not zone.zoneminsize.IsEmpty Then
                    Dim rect = getcenteredrectfromsize(zone.zoneminsize)
                    context = checkresizecontext(rect, e.Location)
                    If context > -1 Then
                        mousesizecontext = context
                        mouseobjectsize = 1
                        mousesizepoint = e.Location
                    End If
                End If

                If context = -1 AndAlso Not zone.zonemaxsize.IsEmpty Then
                    Dim rect = getcenteredrectfromsize(zone.zonemaxsize)
                    context = checkresizecontext(rect, e.Location)
                    If context > -1 Then
                        mousesizecontext = context
                        mouseobjectsize = 2
                        mousesizepoint = e.Location
                    End If
                End If

                ' A size-box edge was hit, on this press or on an earlier one not yet released;
                ' the active zone is kept and no move starts.
                If mousesizecontext > -1 Then Exit Sub

            End If
        End If

        If donewithshiftkey Then
            mousemoveid = 0
        Else
            mousemoveid = getpathwithpoint(e.Location)
        End If

        If mousemoveid > 0 Then
            mousemovepoint = e.Location
        ElseIf mouseactiveid > 0 AndAlso Not donewithshiftkey Then
            mouseupfilter = True
        End If

        If Not mousemoveid = mouseactiveid Then

            mouseactiveid = mousemoveid
            mouseactivehoverpoint = -1
            mouseactiveselectedpoint = -1
            Dim zoneminsize As Boolean
            Dim zonemaxsize As Boolean
            Dim zonegeocolor As Integer
            Dim zonegeolevel As Integer
            If mouseactiveid > 0 Then
                With activezoneslist(mousemoveid)
                    zoneminsize = Not .zoneminsize.IsEmpty
                    zonemaxsize = Not .zonemaxsize.IsEmpty
                    zonegeocolor = .zonegeocolor
                    zonegeolevel = .zonegeolevel
                End With
            End If

            Refresh()
            RaiseEvent ZoneProperties(mouseactiveid, zoneminsize, zonemaxsize, zonegeocolor, zonegeolevel)

        End If

    End Sub

    ''' <summary>
    ''' Ends whichever drag MouseDown started and reports it through ZoneChanged with effect 0.
    ''' Otherwise it handles drawing: right button cancels the polyline, and any other button inside
    ''' the client area adds a point.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)

        MyBase.OnMouseUp(e)

        If mouseactivemovepoint > -1 Then

            mouseactivemovepoint = -1
            RaiseEvent ZoneChanged(0, 0)
            Exit Sub

        End If

        If mousesizecontext > -1 Then

            mousesizecontext = -1
            mouseobjectsize = 0
            RaiseEvent ZoneChanged(0, 1)
            Exit Sub

        End If

        If mousemoveid > 0 Then

            mousemoveid = 0
            ' Raised at the end of every zone press, even when the mouse did not move.
            RaiseEvent ZoneChanged(0, 2)

        ElseIf mouseupfilter Then

            mouseupfilter = False

        ElseIf e.Button = MouseButtons.Right Then

            If Not activepointlist Is Nothing Then
                activepointlist = Nothing
                Refresh()
            End If

        ElseIf ClientRectangle.Contains(e.Location) Then

            If activepointlist Is Nothing Then
                activepointlist = New List(Of Point)
                activeisnegative = (Control.ModifierKeys And Keys.Control) = Keys.Control
            End If

            ' The first click adds a fixed point and a floating one. Each later click fixes the
            ' floating point at the click and adds a new floating point. No points are added once
            ' the list holds MAXZONES entries.
            If activepointlist.Count < MAXZONES Then
                If activepointlist.Count > 0 Then
                    activepointlist(activepointlist.Count - 1) = e.Location
                Else
                    activepointlist.Add(e.Location)
                End If
                activepointlist.Add(e.Location)
            End If

        End If

    End Sub

    ''' <summary>
    ''' WinForms raises MouseDoubleClick before the second MouseUp, and the first MouseUp has
    ''' already added a point at the click. The floating point is dropped, and the zone is created
    ''' from what remains when it has enough points. Example: clicks at A and B, then a double-click
    ''' at C, leave [A, B, C].
    ''' </summary>
    Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)

        MyBase.OnMouseDoubleClick(e)

        If Not activepointlist Is Nothing Then

            mouseupfilter = True
            If activepointlist.Count > 0 Then activepointlist.RemoveAt(activepointlist.Count - 1)

            ' Two points are enough only when lines are allowed; the zone count is checked against
            ' MAXZONES as well.
            Dim enoughpoints As Integer = If(allowlines, 2, 3)
            If activepointlist.Count >= enoughpoints AndAlso activezoneslist.Count < MAXZONES Then

                Dim tempzone() As Point, zone As Integer
                Dim tempzoneclosed As Boolean
                Dim tempzonenegative As Boolean
                tempzone = activepointlist.ToArray

                If Not areallpointsidentical(tempzone) Then

                    RaiseEvent ZoneAdded(zone)

                    tempzonenegative = activeisnegative
                    tempzoneclosed = activeisclosed
                    ' A two-point zone can only be a line, and an open zone cannot be negative.
                    If activepointlist.Count = 2 Then
                        tempzoneclosed = False
                    End If
                    If tempzoneclosed = False Then
                        tempzonenegative = False
                    End If

                    Dim pathpen As New Pen(Brushes.Black, 12 * Skin.monitordpixfactor)
                    Dim realpath As Drawing2D.GraphicsPath = makepath(tempzone, tempzoneclosed)
                    Dim mousepath As Drawing2D.GraphicsPath = getmousepath(realpath, pathpen, tempzoneclosed)
                    ' The zone is stored with points relative to the current control size; the
                    ' other literal arguments are initial property values passed to the NeuralZone
                    ' constructor.
                    activezoneslist.Add(zone, New NeuralZone(zone, "", tempzonenegative, 0, makepointsrelative(tempzone), False, tempzoneclosed, activepreset, "0 0", "0 0", 0, 0, 12614933, 190, 0, ""))
                    activerealpathslist.Add(zone, realpath)
                    activemousepathslist.Add(zone, mousepath)
                    activeclosedlist.Add(zone, tempzoneclosed)
                    pathpen.Dispose()

                    Dim pathtoosmall As Boolean = ispathtoosmall(realpath)
                    activepointlist = Nothing
                    Refresh()

                    Dim confirmedname As String = ""
                    ' Zones under the minimum size skip ZoneCreated, so their name stays empty and
                    ' the rollback below removes them.
                    If Not pathtoosmall Then RaiseEvent ZoneCreated(zone, confirmedname)
                    If confirmedname = "" Then

                        activerealpathslist(zone).Dispose()
                        activemousepathslist(zone).Dispose()
                        activezoneslist.Remove(zone)
                        activerealpathslist.Remove(zone)
                        activemousepathslist.Remove(zone)
                        activeclosedlist.Remove(zone)
                        RaiseEvent ZoneRemoved(zone)

                    Else

                        activezoneslist(zone).zonename = confirmedname
                        RaiseEvent ZoneChanged(1, 0)

                    End If

                    Refresh()

                End If

            End If

            ' Any outcome of a double-click ends drawing, including a too-short polyline or all
            ' points identical.
            If Not activepointlist Is Nothing Then
                activepointlist = Nothing
                Refresh()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Handles exactly one state per move, in priority order: vertex drag, size-box drag, zone
    ''' move, rubber-band point. Otherwise it updates hover state and the resize cursor, and
    ''' repaints only when hover changed.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)

        MyBase.OnMouseMove(e)

        If mouseactivemovepoint > -1 Then

            updatepathpoint(mouseactiveid, mouseactivemovepoint, e.Location)
            Refresh()
            Exit Sub

        End If

        If mousesizecontext > -1 Then

            updateobjectsize(mouseactiveid, mousesizecontext, mouseobjectsize, e.Location)
            Refresh()
            ' Drag deltas are measured from the previous move, so the anchor is advanced after
            ' each step.
            mousesizepoint = e.Location
            Exit Sub

        End If

        If mousemoveid > 0 Then

            Dim deltax As Integer = e.X - mousemovepoint.X
            Dim deltay As Integer = e.Y - mousemovepoint.Y
            movepath(mousemoveid, deltax, deltay)
            Refresh()
            mousemovepoint = e.Location
            Exit Sub

        End If

        If Not activepointlist Is Nothing Then
            activepointlist(activepointlist.Count - 1) = e.Location
            Refresh()
            Exit Sub
        End If

        Dim needrefresh As Boolean
        Dim hoverid As Integer = getpathwithpoint(e.Location)
        If Not hoverid = mousehoverid Then
            mousehoverid = hoverid
            needrefresh = True
        End If

        Dim hoverpoint As Integer = -1
        If mouseactiveid > 0 Then
            Dim zonepath As Drawing2D.GraphicsPath = activerealpathslist(mouseactiveid)
            hoverpoint = getpointwithpoint(zonepath, e.Location)
        End If

        If Not hoverpoint = mouseactivehoverpoint Then
            mouseactivehoverpoint = hoverpoint
            needrefresh = True
        End If

        ' The cursor goes back to default over a vertex. Over a min or max box edge it becomes the
        ' north-south or east-west sizing cursor, and the max box is tested only when the min box
        ' is absent or missed.
        If hoverpoint > -1 AndAlso Cursor <> Cursors.Default Then Cursor = Cursors.Default

        If mouseactiveid > 0 AndAlso hoverpoint = -1 Then

            Dim context As Integer = -1
            Dim zone As NeuralZone = activezoneslist(mouseactiveid)
            If Not zone.zoneminsize.IsEmpty Then
                Dim rect = getcenteredrectfromsize(zone.zoneminsize)
                context = checkresizecontext(rect, e.Location)
                If context = -1 AndAlso Cursor <> Cursors.Default Then Cursor = Cursors.Default
                If (context = 0 OrElse context = 2) AndAlso Cursor <> Cursors.SizeNS Then Cursor = Cursors.SizeNS
                If (context = 1 OrElse context = 3) AndAlso Cursor <> Cursors.SizeWE Then Cursor = Cursors.SizeWE
            End If

            If context = -1 AndAlso Not zone.zonemaxsize.IsEmpty Then
                Dim rect = getcenteredrectfromsize(zone.zonemaxsize)
                context = checkresizecontext(rect, e.Location)
                If context = -1 AndAlso Cursor <> Cursors.Default Then Cursor = Cursors.Default
                If (context = 0 OrElse context = 2) AndAlso Cursor <> Cursors.SizeNS Then Cursor = Cursors.SizeNS
                If (context = 1 OrElse context = 3) AndAlso Cursor <> Cursors.SizeWE Then Cursor = Cursors.SizeWE
            End If

        End If

        If needrefresh Then Refresh()

    End Sub

    ''' <summary>
    ''' Paths are kept in control pixels, so all of them are rebuilt from the relative points at the
    ''' new size; a polyline being drawn is dropped because its pixel points would no longer match.
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(e As EventArgs)

        MyBase.OnSizeChanged(e)

        mywidth = Width
        myheight = Height

        ' update real paths and mouse paths to reflect the new size
        disposepaths()
        Dim pathpen As New Pen(Brushes.Black, 12 * Skin.monitordpixfactor)
        Dim realpath As Drawing2D.GraphicsPath
        Dim mousepath As Drawing2D.GraphicsPath
        For Each entry As KeyValuePair(Of Integer, NeuralZone) In activezoneslist
            realpath = makepath(makepointsabsolute(entry.Value.zonepoints), entry.Value.zoneclosed)
            mousepath = getmousepath(realpath, pathpen, entry.Value.zoneclosed)
            activerealpathslist.Add(entry.Key, realpath)
            activemousepathslist.Add(entry.Key, mousepath)
            activeclosedlist.Add(entry.Key, entry.Value.zoneclosed)
        Next
        pathpen.Dispose()
        activepointlist = Nothing

    End Sub

    ''' <summary>
    ''' Delete removes the selected vertex or the whole zone. The kind is read before DeleteCommand
    ''' clears the selection, to choose ZoneChanged(0,0) or ZoneChanged(1,1).
    ''' </summary>
    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)

        MyBase.OnKeyDown(e)

        Select Case e.KeyCode
            Case Keys.Delete
                Dim pointdeleted As Boolean = mouseactiveselectedpoint > -1
                If DeleteCommand() Then
                    If pointdeleted Then RaiseEvent ZoneChanged(0, 0) Else RaiseEvent ZoneChanged(1, 1)
                End If
        End Select

    End Sub

    ' P R I V A T E


    Private Function makepointrelative(p As Point) As PointF

        ' Converts control pixels to the 0..COORBASE scale using floating-point division; mywidth
        ' and myheight must already be set by OnSizeChanged.
        Return New PointF(p.X * CSng(COORBASE) / mywidth, p.Y * CSng(COORBASE) / myheight)

    End Function

    Private Function makesizerelative(s As Size) As SizeF

        Return New SizeF(s.Width * CSng(COORBASE) / mywidth, s.Height * CSng(COORBASE) / myheight)

    End Function

    Private Function makepointabsolute(p As PointF) As Point

        ' Inverse of makepointrelative; the Single result is narrowed to Integer, so points may
        ' shift by a pixel after a round trip.
        Return New Point(p.X * mywidth / COORBASE, p.Y * myheight / COORBASE)

    End Function

    ''' <summary>
    ''' Same conversion but to an arbitrary pixel size, used to map zones onto the bitmap rather
    ''' than the control.
    ''' </summary>
    Private Function makepointabsolute(p As PointF, s As Size) As Point

        Return New Point(p.X * s.Width / COORBASE, p.Y * s.Height / COORBASE)

    End Function

    Private Function makepointsrelative(p As Point()) As PointF()

        Dim points(p.Length - 1) As PointF
        For i = 0 To p.Length - 1
            points(i) = makepointrelative(p(i))
        Next
        Return points

    End Function

    Private Function makepointsabsolute(p As PointF()) As Point()

        Dim points(p.Length - 1) As Point
        For i = 0 To p.Length - 1
            points(i) = makepointabsolute(p(i))
        Next
        Return points

    End Function

    Private Function makepointsabsolute(p As PointF(), s As Size) As Point()

        Dim points(p.Length - 1) As Point
        For i = 0 To p.Length - 1
            points(i) = makepointabsolute(p(i), s)
        Next
        Return points

    End Function

    ''' <summary>
    ''' The size is converted with the same scaling as a point, so a 10000 by 10000 size on an
    ''' 800x600 control becomes 80 by 60.
    ''' </summary>
    Private Function makerectabsolute(rect As RectangleF) As Rectangle

        Dim result As New Rectangle
        result.Location = makepointabsolute(rect.Location)
        Dim x As Point = makepointabsolute(rect.Size.ToPointF)
        result.Width = x.X
        result.Height = x.Y
        Return result

    End Function

    Private Function getcenterpoint(p As Drawing2D.GraphicsPath) As PointF

        Dim rect As RectangleF = p.GetBounds
        Return New PointF(rect.Left + rect.Width / 2, rect.Top + rect.Height / 2)

    End Function

    ''' <summary>
    ''' Returns the id of the zone under p, or 0. An open zone is tested against its widened
    ''' hit-test path, and the first one hit wins at once. Closed zones under p are collected and
    ''' the one with the smallest bounding-box area is returned, so a small zone inside a large one
    ''' stays selectable. Example: 10000 beats 120000.
    ''' </summary>
    Private Function getpathwithpoint(p As Point) As Integer

        Dim possibles As New List(Of Integer)
        Dim pathpen As New Pen(Brushes.Black, 12 * Skin.monitordpixfactor)
        For Each entry As KeyValuePair(Of Integer, Drawing2D.GraphicsPath) In activemousepathslist
            If Not activeclosedlist(entry.Key) Then
                If fastisvisible(entry.Value, p) Then
                    Return entry.Key
                Else
                    Continue For
                End If
            End If
            If fastisvisible(entry.Value, p) OrElse entry.Value.IsOutlineVisible(p, pathpen) Then possibles.Add(entry.Key)
        Next
        pathpen.Dispose()

        If possibles.Count = 0 Then Return 0
        If possibles.Count = 1 Then Return possibles(0)

        Dim ref As Single = Single.MaxValue
        Dim result As Integer
        For i As Integer = 0 To possibles.Count - 1
            Dim space As RectangleF = activemousepathslist(possibles(i)).GetBounds
            Dim area As Single = space.Width * space.Height
            If area < ref Then ref = area : result = possibles(i)
        Next

        Return result

    End Function

    ''' <summary>
    ''' Returns the index of the first vertex whose 10-pixel box (DPI-scaled) around it contains p,
    ''' or -1.
    ''' </summary>
    Private Function getpointwithpoint(path As Drawing2D.GraphicsPath, p As Point) As Integer

        Dim tempbounds As RectangleF
        Dim diameter As Integer = 10
        tempbounds.Width = diameter * Skin.monitordpixfactor
        tempbounds.Height = diameter * Skin.monitordpiyfactor
        For i As Integer = 0 To path.PathPoints.Length - 1
            Dim pointlocation As PointF = path.PathPoints(i)
            tempbounds.X = pointlocation.X - (diameter \ 2) * Skin.monitordpixfactor
            tempbounds.Y = pointlocation.Y - (diameter \ 2) * Skin.monitordpiyfactor
            If tempbounds.Contains(p) Then Return i
        Next
        Return -1

    End Function

    ''' <summary>
    ''' Offsets every point, then shifts the whole shape back by its overshoot so it stays inside
    ''' the control. Example: width 800 and a point moved to x 810 gives safex -10. The extremes
    ''' start at the control edges, so only overshoot counts.
    ''' </summary>
    Private Sub movepath(id As Integer, dx As Integer, dy As Integer)

        Dim zone As NeuralZone = activezoneslist(id)
        Dim absolute As Point() = makepointsabsolute(zone.zonepoints)
        Dim minx As Integer = 0
        Dim maxx As Integer = mywidth
        Dim miny As Integer = 0
        Dim maxy As Integer = myheight
        Dim safex, safey As Integer

        For i As Integer = 0 To absolute.Length - 1
            absolute(i).Offset(dx, dy)
            If absolute(i).X < minx Then minx = absolute(i).X
            If absolute(i).X > maxx Then maxx = absolute(i).X
            If absolute(i).Y < miny Then miny = absolute(i).Y
            If absolute(i).Y > maxy Then maxy = absolute(i).Y
        Next

        If minx < 0 Then safex = 0 - minx Else If maxx > mywidth Then safex = mywidth - maxx
        If miny < 0 Then safey = 0 - miny Else If maxy > myheight Then safey = myheight - maxy

        If Not safex = 0 OrElse Not safey = 0 Then
            For i = 0 To absolute.Length - 1
                absolute(i).Offset(safex, safey)
            Next
        End If

        ' Relative points are stored only when the new path is accepted, so a too-small result
        ' leaves both the zone and its paths unchanged.
        If recreatepathwithcare(id, absolute) Then zone.zonepoints = makepointsrelative(absolute)

    End Sub

    Private Sub updatepathpoint(id As Integer, pointindex As Integer, p As Point)

        Dim zone As NeuralZone = activezoneslist(id)
        Dim absolute As Point() = makepointsabsolute(zone.zonepoints)

        ' The dragged vertex is clamped to the client area, 0..width-1 and 0..height-1.
        If p.X < 0 Then p.X = 0
        If p.Y < 0 Then p.Y = 0
        If p.X > mywidth - 1 Then p.X = mywidth - 1
        If p.Y > myheight - 1 Then p.Y = myheight - 1

        absolute(pointindex) = p
        ' An edit that would collapse every vertex onto one point is dropped.
        If areallpointsidentical(absolute) Then Exit Sub

        If recreatepathwithcare(id, absolute) Then zone.zonepoints = makepointsrelative(absolute)

    End Sub

    Private Sub removepathpoint(id As Integer, pointindex As Integer)

        Dim zone As NeuralZone = activezoneslist(id)
        Dim absolute As Point() = makepointsabsolute(zone.zonepoints)
        Dim filteredabsolute As New List(Of Point)
        For i As Integer = 0 To absolute.Length - 1
            If i = pointindex Then Continue For
            filteredabsolute.Add(absolute(i))
        Next
        absolute = filteredabsolute.ToArray

        If areallpointsidentical(absolute) Then Exit Sub

        If recreatepathwithcare(id, absolute) Then zone.zonepoints = makepointsrelative(absolute)

    End Sub

    ''' <summary>
    ''' The new point is inserted right after pointindex. For the last vertex the midpoint toward
    ''' the first vertex is appended at the end, which suits closed zones whose last edge runs back
    ''' to the start.
    ''' </summary>
    Private Sub addpathpoint(id As Integer, pointindex As Integer)

        Dim zone As NeuralZone = activezoneslist(id)
        Dim absolute As Point() = makepointsabsolute(zone.zonepoints)
        Dim firstpoint As Point = absolute(pointindex)
        Dim lastpoint As Point
        If pointindex = absolute.Length - 1 Then lastpoint = absolute(0) Else lastpoint = absolute(pointindex + 1)
        Dim halfpoint As Point

        halfpoint.X = (firstpoint.X + lastpoint.X) / 2
        halfpoint.Y = (firstpoint.Y + lastpoint.Y) / 2

        Dim absolutelist As New List(Of Point)
        For i As Integer = 0 To absolute.Length - 1
            absolutelist.Add(absolute(i))
        Next
        absolutelist.Insert(pointindex + 1, halfpoint)
        absolute = absolutelist.ToArray

        If areallpointsidentical(absolute) Then Exit Sub

        If recreatepathwithcare(id, absolute) Then zone.zonepoints = makepointsrelative(absolute)

    End Sub

    ''' <summary>
    ''' Builds new screen and hit-test paths from pixel points and swaps them in, disposing the old
    ''' ones. Returns False without changing anything when the new path is smaller than 12 pixels in
    ''' both width and height; callers write zone points only on True.
    ''' </summary>
    Private Function recreatepathwithcare(id As Integer, points As Point()) As Boolean

        Dim realpath As Drawing2D.GraphicsPath = activerealpathslist(id)
        Dim mousepath As Drawing2D.GraphicsPath = activemousepathslist(id)
        Dim closedregion As Boolean = activeclosedlist(id)
        Dim pathpen As New Pen(Brushes.Black, 12 * Skin.monitordpixfactor)

        Dim newpath As Drawing2D.GraphicsPath = makepath(points, closedregion)
        If ispathtoosmall(newpath) Then
            newpath.Dispose()
            Return False
        End If
        Dim newmouse As Drawing2D.GraphicsPath = getmousepath(newpath, pathpen, closedregion)
        activerealpathslist(id) = newpath
        activemousepathslist(id) = newmouse
        realpath.Dispose()
        mousepath.Dispose()
        pathpen.Dispose()
        Return True

    End Function

    ''' <summary>
    ''' Points are joined in order; CloseFigure adds the edge from the last point back to the first
    ''' for closed zones.
    ''' </summary>
    Private Function makepath(points As Point(), closed As Boolean) As Drawing2D.GraphicsPath

        Dim path As New Drawing2D.GraphicsPath()
        path.AddLines(points)
        If closed Then path.CloseFigure()
        Return path

    End Function

    ''' <summary>
    ''' Also clears activeclosedlist, so every caller must rebuild all three lists afterwards.
    ''' </summary>
    Private Sub disposepaths()

        For Each entry As KeyValuePair(Of Integer, Drawing2D.GraphicsPath) In activerealpathslist
            entry.Value.Dispose()
        Next
        For Each entry As KeyValuePair(Of Integer, Drawing2D.GraphicsPath) In activemousepathslist
            entry.Value.Dispose()
        Next
        activerealpathslist.Clear()
        activemousepathslist.Clear()
        activeclosedlist.Clear()

    End Sub

    ''' <summary>
    ''' Vector from firstpoint to lastpoint, not a ratio.
    ''' </summary>
    Private Function getslope(firstpoint As PointF, lastpoint As PointF) As PointF

        Dim result As PointF
        result.X = lastpoint.X - firstpoint.X
        result.Y = lastpoint.Y - firstpoint.Y
        Return result

    End Function

    ''' <summary>
    ''' Rotates the vector a quarter turn: (x, y) becomes (-y, x); (10, 0) gives (0, 10).
    ''' </summary>
    Private Function getperpendicular(slope As PointF) As PointF

        Dim result As PointF
        result.X = -slope.Y
        result.Y = slope.X
        Return result

    End Function

    Private Function swapslope(slope As PointF) As PointF

        Dim result As PointF
        result.X = -slope.X
        result.Y = -slope.Y
        Return result

    End Function

    ''' <summary>
    ''' Flips the vector to point right (X &gt; 0), or makes Y positive when X is 0, so on screen it
    ''' points right or down.
    ''' </summary>
    Private Function adaptfortext(point As PointF) As PointF

        Dim result As PointF = point

        If result.X = 0 Then
            result.Y = Math.Abs(result.Y)
        ElseIf result.X < 0 Then
            result.X = result.X * -1
            result.Y = result.Y * -1
        End If

        Return result

    End Function

    ''' <summary>
    ''' Moves point by length along direction. Example: direction (3, 4) and length 10 give a slope
    ''' of 4/3, resultx = sqrt(100 / (1 + 16/9)) = 6 and resulty = 8. A zero vector leaves the point
    ''' in place because Math.Sign returns 0.
    ''' </summary>
    Private Function movepoint(point As PointF, direction As PointF, length As Single) As PointF

        Dim result As PointF
        If direction.X = 0 Then
            result.X = point.X
            result.Y = point.Y + Math.Sign(direction.Y) * length
            Return result
        End If

        Dim slope As Single = Math.Abs(direction.Y / direction.X)
        Dim resultx As Double = Math.Sqrt(Math.Pow(length, 2) / (1 + Math.Pow(slope, 2)))
        Dim resulty As Double = slope * resultx
        resultx *= Math.Sign(direction.X)
        resulty *= Math.Sign(direction.Y)
        result.X = point.X + resultx
        result.Y = point.Y + resulty
        Return result

    End Function

    ''' <summary>
    ''' Both overloads read element 0 first, so the input must not be empty.
    ''' </summary>
    Private Function areallpointsidentical(pointlist As List(Of Point)) As Boolean

        Dim comparison As Point = pointlist(0)
        For i As Integer = 1 To pointlist.Count - 1
            If Not comparison = pointlist(i) Then Return False
        Next
        Return True

    End Function

    Private Function areallpointsidentical(points As Point()) As Boolean

        Dim comparison As Point = points(0)
        For i As Integer = 1 To points.Length - 1
            If Not comparison = points(i) Then Return False
        Next
        Return True

    End Function

    ''' <summary>
    ''' Returns the three points of an arrowhead with its apex at lastpoint and barbs 6 pixels long
    ''' (DPI-scaled) at 30 degrees, set back toward firstpoint, ready for DrawLines.
    ''' </summary>
    Private Function getarrow(firstpoint As PointF, lastpoint As PointF) As List(Of PointF)

        Dim arrowlength As Single = 6 * Skin.monitordpixfactor
        Dim arrowangle As Double = Math.PI / 6
        Dim arrowy As Single = Math.Sin(arrowangle) * arrowlength
        Dim arrowx As Single = Math.Cos(arrowangle) * arrowlength
        Dim arrowslope As PointF = getslope(lastpoint, firstpoint)
        Dim arrowtip As PointF = movepoint(lastpoint, arrowslope, arrowx)

        arrowslope = getperpendicular(arrowslope)

        Return New List(Of PointF) From {movepoint(arrowtip, arrowslope, arrowy), lastpoint, movepoint(arrowtip, swapslope(arrowslope), arrowy)}

    End Function

    ''' <summary>
    ''' True only when both width and height are under 12 DPI-scaled pixels, so a long thin
    ''' horizontal or vertical line still counts as large enough.
    ''' </summary>
    Private Function ispathtoosmall(path As Drawing2D.GraphicsPath) As Boolean

        Dim realbounds As RectangleF = path.GetBounds
        If realbounds.Width < 12 * Skin.monitordpixfactor AndAlso realbounds.Height < 12 * Skin.monitordpiyfactor Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns a copy, so the real path is never changed. Open paths are widened by the pen into an
    ''' outline band for hit testing; closed paths are copied unchanged and hit-tested by their
    ''' interior.
    ''' </summary>
    Private Function getmousepath(path As Drawing2D.GraphicsPath, widenpen As Pen, closed As Boolean) As Drawing2D.GraphicsPath

        Dim mousetest As Drawing2D.GraphicsPath = CType(path.Clone, Drawing2D.GraphicsPath)
        If Not closed Then mousetest.Widen(widenpen)
        Return mousetest

    End Function

    ''' <summary>
    ''' Centres a size given on the 0..COORBASE scale around the middle of the control, then
    ''' converts it to pixels. Example: 10000 wide gives x 45000 and width 10000, which on an
    ''' 800-pixel control is x 360 and width 80.
    ''' </summary>
    Private Function getcenteredrectfromsize(objectsize As SizeF) As Rectangle

        Return makerectabsolute(New Rectangle(COORBASE \ 2 - CInt(objectsize.Width / 2), COORBASE \ 2 - CInt(objectsize.Height / 2), CInt(objectsize.Width), CInt(objectsize.Height)))

    End Function

    Private Function getrectfromhorline(p As Point, width As Integer, gap As Integer) As Rectangle
        Return New Rectangle(p.X, p.Y - gap \ 2, width, gap)
    End Function

    Private Function getrectfromverline(p As Point, height As Integer, gap As Integer) As Rectangle
        Return New Rectangle(p.X - gap \ 2, p.Y, gap, height)
    End Function

    ''' <summary>
    ''' Tests bands POINTSIZE pixels thick centred on the top, right, bottom and left edges in that
    ''' order. Returns 0 to 3 for the first band hit, so a corner goes to the earlier edge, or -1.
    ''' </summary>
    Private Function checkresizecontext(source As Rectangle, p As Point) As Integer

        Dim gap As New Size(POINTSIZE * Skin.monitordpixfactor, POINTSIZE * Skin.monitordpiyfactor)

        ' up
        Dim testrect1 As Point = source.Location
        If getrectfromhorline(testrect1, source.Width, gap.Height).Contains(p) Then Return 0

        ' right
        testrect1.Offset(source.Width, 0)
        If getrectfromverline(testrect1, source.Height, gap.Width).Contains(p) Then Return 1

        ' down
        testrect1.Offset(-source.Width, source.Height)
        If getrectfromhorline(testrect1, source.Width, gap.Height).Contains(p) Then Return 2

        ' left
        testrect1.Offset(0, -source.Height)
        If getrectfromverline(testrect1, source.Height, gap.Width).Contains(p) Then Return 3

        Return -1

    End Function

    ''' <summary>
    ''' The box stays centred, so dragging an edge changes the size on both sides. Example: moving
    ''' the bottom edge down 5 pixels adds 10 to the height. The result is clamped between 1.5
    ''' vertex sizes and the control size minus that margin, then stored back on the 0..COORBASE
    ''' scale.
    ''' </summary>
    Private Sub updateobjectsize(id As Integer, context As Integer, size As Integer, p As Point)

        Dim minw As Integer = POINTSIZE * 1.5F * Skin.monitordpixfactor
        Dim minh As Integer = POINTSIZE * 1.5F * Skin.monitordpiyfactor
        Dim deltax As Integer = p.X - mousesizepoint.X
        Dim deltay As Integer = p.Y - mousesizepoint.Y
        Dim zone As NeuralZone = activezoneslist(id)
        Dim currentsize As SizeF
        If size = 1 Then currentsize = zone.zoneminsize Else currentsize = zone.zonemaxsize
        Dim newrect As Rectangle = getcenteredrectfromsize(currentsize)

        Select Case context
            Case 0 ' up
                newrect.Y += deltay
                newrect.Height -= 2 * deltay
            Case 1 ' right
                newrect.X -= deltax
                newrect.Width += 2 * deltax
            Case 2 ' down
                newrect.Y -= deltay
                newrect.Height += 2 * deltay
            Case 3 ' left
                newrect.X += deltax
                newrect.Width -= 2 * deltax
        End Select

        If newrect.Width < minw Then newrect.Width = minw
        If newrect.Height < minh Then newrect.Height = minh
        If newrect.Width > mywidth - minw Then newrect.Width = mywidth - minw
        If newrect.Height > myheight - minh Then newrect.Height = myheight - minh

        Dim newsize As Size = makesizerelative(newrect.Size).ToSize
        If size = 1 Then zone.zoneminsize = newsize Else zone.zonemaxsize = newsize

    End Sub

    ''' <summary>
    ''' Even-odd ray-casting test over the path's points: each edge crossing the horizontal line
    ''' through p to the right of p flips the result. It is run on hit-test paths, so for widened
    ''' open paths it tests the outline band.
    ''' </summary>
    Private Function fastisvisible(path As Drawing2D.GraphicsPath, p As Point) As Boolean

        Dim points() As PointF = path.PathPoints
        Dim isinside As Boolean = False
        Dim j As Integer = points.Length - 1
        For i As Integer = 0 To points.Length - 1
            If (points(i).Y > p.Y) <> (points(j).Y > p.Y) AndAlso (p.X < (points(j).X - points(i).X) * (p.Y - points(i).Y) / (points(j).Y - points(i).Y) + points(i).X) Then
                isinside = Not isinside
            End If
            j = i
        Next
        Return isinside

    End Function

    ''' <summary>
    ''' Weighted brightness of the fill colour: 186 or below selects WhiteSmoke text, brighter fills
    ''' get the dark skin colour. Example: pure blue gives about 29, so the text is WhiteSmoke.
    ''' </summary>
    Private Function gettextcolor(backcolor As Color) As Color

        Dim luminance As Integer = 0.114F * backcolor.B + 0.587F * backcolor.G + 0.2989F * backcolor.R
        If luminance <= 186 Then Return Color.WhiteSmoke Else Return Skin.KNOWNCOLORS.SKINFACEDARKCOLOR

    End Function

End Class
