Imports pritelio

''' <summary>
''' pritelio's editing surfaces over a camera picture: analytics zones and lines, the privacy mask
''' grid, and a bitmap surface that shows a zone's crop.
''' </summary>
Partial Public Class fControls

    Private zones As New ZoneSurface
    Private mask As New MaskSurface
    Private bitmapsurface As New BitmapSurface With {.BackColor = Color.Black}
    ''' <summary>
    ''' The mask is 150 bytes, one bit per cell, which gives the 1200 cells the MaskChanged report
    ''' counts.
    ''' </summary>
    Private maskbytes(149) As Byte
    ''' <summary>
    ''' Zone ids handed out for new zones start at 2, because the stored Gate zone already has id 1.
    ''' </summary>
    Private nextzone As Integer = 2

    Private Sub addsurfacespage()
        Dim page = addpage("Zone, mask and bitmap surfaces")
        place(page, zones, "ZoneSurface: click points, double-click to end a zone", 8, 6, 480, 360)
        place(page, mask, "MaskSurface: drag (left masks, right unmasks)", 500, 6, 480, 360)
        place(page, bitmapsurface, "BitmapSurface: the selected zone's crop (GetPNGData)", 8, 420, 320, 240)
        Dim closedcheck = place(page, New CheckBox With {.Text = "closed zones (off: lines)", .Checked = True, .ForeColor = Color.White}, "", 340, 420, 200, 22)
        addbutton(page, "GetZones", 340, 470, 140, AddressOf showzones)
        addbutton(page, "Mask all", 500, 400, 100, Sub() mask.MaskSetAll())
        addbutton(page, "Invert mask", 610, 400, 100, Sub() mask.MaskInvert())
        addbutton(page, "Clear mask", 720, 400, 100, Sub() mask.MaskDelete())

        Dim picture = makepicture("Yard 11:15")
        ' The same picture serves both surfaces. The mask surface also gets its length.
        zones.SetBitmap(picture)
        zones.SetColors(Color.LimeGreen, Color.Red)
        ' The zones the server holds for preset 0: one around the gate.
        Dim stored As New SortedList(Of Integer, NeuralZone)
        ' Points are on a scale where showzones divides by 1000, so this square spans 35 to 65
        ' across and 35 to 70 down.
        stored(1) = New NeuralZone(1, "Gate", False, 0, {New PointF(35000, 35000), New PointF(65000, 35000), New PointF(65000, 70000), New PointF(35000, 70000)},
                                   False, True, 0, "0 0", "0 0", 50, 0, 12614933, 190, 0, "")
        ' The stored zones are given to the surface together with the preset number 0.
        zones.SetZones(stored, True, 2, 0)
        AddHandler closedcheck.CheckedChanged, Sub() zones.SetClosed(closedcheck.Checked)
        AddHandler zones.ZoneAdded, Sub(ByRef id)
                                        ' The surface takes the id for a new zone from this ByRef
                                        ' parameter. Each added zone takes nextzone, and the
                                        ' counter then moves on.
                                        id = nextzone
                                        nextzone += 1
                                        report("ZoneSurface", "ZoneAdded: id " & id)
                                    End Sub
        AddHandler zones.ZoneCreated, Sub(id, ByRef name)
                                          ' The name is returned through ByRef, so a zone with id
                                          ' 3 is called "Zone 3".
                                          name = "Zone " & id
                                          report("ZoneSurface", "ZoneCreated " & id & " named " & name)
                                      End Sub
        AddHandler zones.ZoneRemoved, Sub(id) report("ZoneSurface", "ZoneRemoved " & id)
        AddHandler zones.ZoneChanged, Sub(effect, how) report("ZoneSurface", "ZoneChanged effect " & effect & " how " & how)
        AddHandler zones.ZoneProperties, Sub(id, min, max, geocolor, geolevel)
                                             report("ZoneSurface", "ZoneProperties: selected " & id)
                                             ' A crop is shown only for ids above 0.
                                             If id > 0 Then showcrop(id)
                                         End Sub

        mask.SetBitmap(picture, picture.Length)
        ' The stored mask: the top rows, where the neighbour's windows are.
        For i = 0 To 19
            ' Twenty bytes of all set bits mask 160 cells.
            maskbytes(i) = &HFF
        Next
        mask.SetMask(maskbytes)
        AddHandler mask.MaskChanged, Sub()
                                         ' UpdateMask runs before the count, and the count then
                                         ' reads the set bits of maskbytes, eight cells per byte.
                                         mask.UpdateMask()
                                         report("MaskSurface", "MaskChanged: " & maskbytes.Sum(Function(b) Enumerable.Range(0, 8).Count(Function(bit) (b >> bit And 1) = 1)) & " of 1200 cells masked")
                                     End Sub
    End Sub

    Private Sub showzones()
        Dim preset As Integer
        ' GetZones fills preset through its parameter, and the report shows it with the list.
        Dim list = zones.GetZones(preset)
        ' Each zone lists its id, name, kind and points, each point divided by 1000. The Gate
        ' zone's first point, 35000 and 35000, shows as "35,35".
        report("ZoneSurface", "GetZones preset " & preset & ": " & String.Join("; ", list.Values.Select(Function(z) z.zoneid & " " & z.zonename & If(z.zoneclosed, " zone", " line") & If(z.zoneexclude, " excluding", "") & " " & String.Join(" ", z.zonepoints.Select(Function(p) CInt(p.X / 1000) & "," & CInt(p.Y / 1000))))))
    End Sub

    Private Sub showcrop(id As Integer)
        Dim preset As Integer
        ' The zone is looked up by id in the list GetZones returns, and its points are what is
        ' cropped to PNG.
        Dim png = zones.GetPNGData(zones.GetZones(preset)(id).zonepoints, True)
        ' When no PNG comes back, the bitmap surface keeps its last crop.
        If png Is Nothing Then Return
        bitmapsurface.RenderBitmap(New Bitmap(New IO.MemoryStream(png)))
    End Sub

End Class
