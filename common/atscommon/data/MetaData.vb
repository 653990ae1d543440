''' <summary>
''' The analytics metadata of one video frame: tracked objects and alarm zones, with positions
''' relative to the frame (0 to 1).
''' </summary>
Public Class ObjectData

    Public absolutetimestamp As Long
    Public relativetimestamp As Long
    Public sceneid As Long
    Public forcecpu As Boolean
    Public trackedobjects As New List(Of TrackedObject)
    Public alarmzones As New List(Of PointF())

    Public ReadOnly Property isempty As Boolean
        Get
            Return trackedobjects.Count = 0 AndAlso alarmzones.Count = 0
        End Get
    End Property

    ''' <summary>
    ''' The outlines of the alarm zones, pensize wide, in a frame drawn at location with size; or
    ''' Nothing when there are no zones.
    ''' </summary>
    Public Function RenderAlarmZones(ByVal location As Point, ByVal size As Size, ByVal pensize As Size) As Drawing2D.GraphicsPath
        If alarmzones.Count = 0 Then Return Nothing
        Dim path As New Drawing2D.GraphicsPath
        For Each zone As PointF() In alarmzones
            path.StartFigure()
            path.AddPolygon(Array.ConvertAll(zone, Function(p) New PointF(location.X + p.X * size.Width, location.Y + p.Y * size.Height)))
        Next
        Using pen As New Pen(Color.Black, Math.Max(1, pensize.Width))
            path.Widen(pen)
        End Using
        Return path
    End Function

    ''' <summary>
    ''' A frame of pensize bars around each object and a caption above it, kept inside areasize:
    ''' the object's text, else the name of its class from customobjects (custom classes) or
    ''' neuraltexts (neural classes).
    ''' </summary>
    Public Function RenderObjects(ByVal location As Point, ByVal size As Size, ByVal pensize As Size, ByVal stepsize As Size, ByVal areasize As Size, ByVal gpu As Boolean, ByVal customobjects As IDictionary(Of Integer, String), ByVal neuraltexts As IList(Of String), ByVal dpix As Single, ByVal dpiy As Single, ByVal graphics As Graphics, ByVal font As Font) As List(Of RenderObject)
        Dim result As New List(Of RenderObject)
        For Each tracked As TrackedObject In trackedobjects
            Dim frame As New RectangleF(location.X + tracked.area.X * size.Width, location.Y + tracked.area.Y * size.Height, tracked.area.Width * size.Width, tracked.area.Height * size.Height)
            Dim item As New RenderObject With {.id = tracked.id, .colors = tracked.colors, .backcolor = tracked.objectcolor, .forecolor = Color.White}
            item.arealist.Add(New RectangleF(frame.Left, frame.Top, frame.Width, pensize.Height))
            item.arealist.Add(New RectangleF(frame.Left, frame.Bottom - pensize.Height, frame.Width, pensize.Height))
            item.arealist.Add(New RectangleF(frame.Left, frame.Top, pensize.Width, frame.Height))
            item.arealist.Add(New RectangleF(frame.Right - pensize.Width, frame.Top, pensize.Width, frame.Height))
            item.captiontext = tracked.text
            If item.captiontext = "" AndAlso customobjects IsNot Nothing AndAlso customobjects.ContainsKey(tracked.objectclass) Then item.captiontext = customobjects(tracked.objectclass)
            If item.captiontext = "" AndAlso neuraltexts IsNot Nothing AndAlso tracked.objectclass >= 0 AndAlso tracked.objectclass < neuraltexts.Count Then item.captiontext = neuraltexts(tracked.objectclass)
            If item.captiontext <> "" Then
                Dim textsize As SizeF = graphics.MeasureString(item.captiontext, font)
                Dim caption As New RectangleF(frame.Left, frame.Top - textsize.Height - stepsize.Height, textsize.Width + 2 * stepsize.Width, textsize.Height + stepsize.Height)
                If caption.Top < 0 Then caption.Y = frame.Top
                If caption.Right > areasize.Width Then caption.X = Math.Max(0, areasize.Width - caption.Width)
                item.captionarea = caption
                item.colorsarea = New Rectangle(CInt(caption.Right), CInt(caption.Top), CInt(caption.Height / 2), CInt(caption.Height / 2))
            End If
            result.Add(item)
        Next
        Return result
    End Function

End Class

''' <summary>
''' One object of ObjectData; lists sort by depth, farthest first.
''' </summary>
Public Class TrackedObject
    Implements IComparable(Of TrackedObject)

    Public id As Integer
    Public objectclass As Integer = -1
    Public depth As Integer
    Public area As RectangleF
    Public text As String = ""
    Public objectcolor As Color = Color.FromArgb(160, Color.SteelBlue)
    Public colors As Integer

    Public Function CompareTo(ByVal other As TrackedObject) As Integer Implements IComparable(Of TrackedObject).CompareTo
        Return other.depth.CompareTo(depth)
    End Function

End Class

''' <summary>
''' What the overlay draws for one object: filled areas, an optional path, a caption and up to
''' two colour swatches (colors: low four bits the first, the next four the second).
''' </summary>
Public Class RenderObject
    Public id As Integer
    Public arealist As New List(Of RectangleF)
    Public path As Drawing2D.GraphicsPath
    Public backcolor As Color
    Public forecolor As Color
    Public captionarea As RectangleF
    Public captiontext As String
    Public colors As Integer
    Public colorsarea As Rectangle
End Class

''' <summary>
''' An analytics zone of a camera: points relative to the image, object sizes as "width height"
''' text (zoneobjectmin/zoneobjectmax, Size.Empty for "0 0") and the geo display settings.
''' </summary>
Public Class NeuralZone

    Public zoneid As Integer
    Public zonename As String
    Public zoneexclude As Boolean
    Public zonedirection As Integer
    Public zonepoints As PointF()
    Public zoneclosed As Boolean
    Public zonepreset As Integer
    Public zoneobjectmin As String
    Public zoneobjectmax As String
    Public zoneminsize As Size
    Public zonemaxsize As Size
    Public zoneconfidence As Integer
    Public zonevalidity As Integer
    Public zonegeocolor As Integer
    Public zonegeoalpha As Integer
    Public zonegeolevel As Integer
    Public zonegeopolygon As String
    Public zonetimestamp As Long

    Public Sub New(ByVal id As Integer, ByVal name As String, ByVal exclude As Boolean, ByVal direction As Integer, ByVal points As PointF(), ByVal timed As Boolean, ByVal closed As Boolean, ByVal preset As Integer, ByVal objectmin As String, ByVal objectmax As String, ByVal confidence As Integer, ByVal validity As Integer, ByVal geocolor As Integer, ByVal geoalpha As Integer, ByVal geolevel As Integer, ByVal geopolygon As String)
        zoneid = id
        zonename = name
        zoneexclude = exclude
        zonedirection = direction
        zonepoints = points
        If timed Then zonetimestamp = Date.UtcNow.ToFileTimeUtc
        zoneclosed = closed
        zonepreset = preset
        zoneobjectmin = objectmin
        zoneobjectmax = objectmax
        zoneminsize = parsesize(objectmin)
        zonemaxsize = parsesize(objectmax)
        zoneconfidence = confidence
        zonevalidity = validity
        zonegeocolor = geocolor
        zonegeoalpha = geoalpha
        zonegeolevel = geolevel
        zonegeopolygon = geopolygon
    End Sub

    Private Shared Function parsesize(ByVal text As String) As Size
        Dim parts As String() = If(text, "").Split(" "c)
        Dim width, height As Integer
        If parts.Length <> 2 OrElse Not Integer.TryParse(parts(0), width) OrElse Not Integer.TryParse(parts(1), height) Then Return Size.Empty
        Return New Size(width, height)
    End Function

End Class

''' <summary>
''' Information a camera puts in its JPEG frames (comment 0x0A0A0A0B): byte 0 is 1 for a cursor
''' (byte 1 the cursor number) or 2 for a position (bytes 1-8 latitude, 9-16 longitude, as
''' Double).
''' </summary>
Public Class MetaVideoInfo

    Public containscursorinfo As Boolean
    Public containsgpsinfo As Boolean
    Public cursorinfo As MetaCursorInfo
    Public latitude As Double
    Public longitude As Double
    Public serverid As Short
    Public deviceid As Short
    Public islive As Boolean
    Public timestamp As Long

    Public Shared Function FromData(ByVal buffer() As Byte, ByVal offset As Integer, ByVal length As Integer) As MetaVideoInfo
        If length >= 2 AndAlso buffer(offset) = 1 Then
            Return New MetaVideoInfo With {.containscursorinfo = True, .cursorinfo = New MetaCursorInfo With {.cursor = buffer(offset + 1)}}
        ElseIf length >= 17 AndAlso buffer(offset) = 2 Then
            Return New MetaVideoInfo With {.containsgpsinfo = True, .latitude = BitConverter.ToDouble(buffer, offset + 1), .longitude = BitConverter.ToDouble(buffer, offset + 9)}
        End If
        Return Nothing
    End Function

    Public Sub SetContext(ByVal serverid As Short, ByVal deviceid As Short)
        Me.serverid = serverid
        Me.deviceid = deviceid
    End Sub

    Public Sub SetTime(ByVal islive As Boolean, ByVal timestamp As Long)
        Me.islive = islive
        Me.timestamp = timestamp
    End Sub

    ''' <summary>
    ''' True when other is Nothing or lies at least metres away (about 111 km per degree).
    ''' </summary>
    Public Function IsDifferentFrom(ByVal other As MetaVideoInfo, ByVal metres As Integer) As Boolean
        If other Is Nothing Then Return True
        Dim north As Double = (latitude - other.latitude) * 111320
        Dim east As Double = (longitude - other.longitude) * 111320 * Math.Cos(latitude * Math.PI / 180)
        Return Math.Sqrt(north * north + east * east) >= metres
    End Function

End Class

Public Class MetaCursorInfo
    Public cursor As Integer
End Class

''' <summary>
''' One metadata value a device source reports, such as a reachability check.
''' </summary>
Public Class MetaItem

    Public metasource As Integer
    Public metastatus As Integer
    Public metacount As Integer

    Public Shared Function FromPingData(ByVal source As Integer, ByVal status As Integer, ByVal count As Integer) As MetaItem
        Return New MetaItem With {.metasource = source, .metastatus = status, .metacount = count}
    End Function

End Class

Public Class MetaItemList
    Inherits List(Of MetaItem)
End Class

Public Delegate Sub MetaDataCallBack(ByVal servercontext As Integer, ByVal deviceid As Short, ByVal items As MetaItemList, ByVal userdata As Object)
