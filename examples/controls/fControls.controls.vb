Imports pritelio
Imports telmevia
Imports DevExpress.XtraTreeList.Nodes

''' <summary>
''' The camera controls (lanradex's PTZ pad and presets, pritelio's joystick display and buttons),
''' pritelio's image viewer and colour dialog, and telmevia's menu tree.
''' </summary>
Partial Public Class fControls

    Private ptz As New lanradex.ucPTZ
    Private presets As New lanradex.ucPresets
    Private joystick As New JoystickControl
    Private buttons As New ButtonsControl
    Private imageviewer As New ImageViewer
    Private menutree As New SkinMenuTreeList
    Private colourbutton As Button
    Private tips As New ToolTip

    Private Sub addcontrolspage()
        ' The page is built in a fixed order: controls are placed first, then each is opened and
        ' wired. The event handlers below depend on joystick, presets and buttons already being on
        ' the page.
        Dim page = addpage("PTZ, presets, joystick, buttons, image, colour, menu")
        place(page, ptz, "ucPTZ: drag on the pad and the zoom strip", 8, 6, ptz.Width, ptz.Height)
        place(page, presets, "ucPresets of Gate (the arrows page)", 8, 156, presets.Width, presets.Height)
        ' place returns the control it was given, so the edit-mode checkbox is kept here and its
        ' CheckedChanged can reopen the presets further down.
        Dim editcheck = place(page, New CheckBox With {.Text = "edit mode", .ForeColor = Color.White}, "", 8, 244, 120, 22)
        place(page, buttons, "ButtonsControl: the system's macro buttons", 8, 300, 270, 110)
        ' The button's BackColor is the current zone colour. choosecolour reads it to start the
        ' dialog and writes the new choice back to it.
        colourbutton = addbutton(page, "fColorDialog: choose the zone colour", 8, 440, 270, AddressOf choosecolour)
        place(page, joystick, "JoystickControl: shows the pad's values and the buttons", 290, 6, joystick.Width, joystick.Height)
        place(page, menutree, "SkinMenuTreeList with NodeContext", 290, 430, 300, 200)
        place(page, imageviewer, "ImageViewer: gate.jpg", 600, 430, 300, 200)
        colourbutton.BackColor = Color.LimeGreen

        ' Every move on the PTZ pad or the zoom strip is mirrored on the joystick display, so the
        ' two controls show the same values.
        ptz.Enabled = True
        AddHandler ptz.PanTiltChanged, Sub(pan, tilt, source)
                                           joystick.PanTilt(pan, tilt)
                                           report("ucPTZ", "PanTiltChanged pan " & pan & " tilt " & tilt & " source " & source)
                                       End Sub
        AddHandler ptz.ZoomChanged, Sub(zoom, source)
                                        joystick.Zoom(zoom)
                                        report("ucPTZ", "ZoomChanged " & zoom & " source " & source)
                                    End Sub
        ' The joystick is opened with 20 buttons. The array below has one flag per button, and the
        ' flag is true only for n = 1 to 3, matching the three macro buttons set up further down.
        joystick.Open(20)
        joystick.EnableButtons(Enumerable.Range(1, 20).Select(Function(n) n <= 3).ToArray())

        ' Only the preset rows with deviceid 1 are loaded. The name lookup in the handler uses the
        ' same filter plus the id.
        presets.Open(ats.maincontext.servers(0).serverdataset.PRESETS.Select("deviceid=1"))
        AddHandler presets.Preset, Sub(id, edit, button)
                                       ' FirstOrDefault gives Nothing when no preset row has this
                                       ' id, and the report then leaves out the bracketed name.
                                       Dim name = ats.maincontext.servers(0).serverdataset.PRESETS.Select("deviceid=1 AND id=" & id).Select(Function(r) r.name).FirstOrDefault()
                                       report("ucPresets", "Preset " & id & If(name Is Nothing, "", " (" & name & ")") & If(edit, " edit", "") & " " & button.ToString())
                                       ' In edit mode a click stores a preset and is logged as
                                       ' PTZSETPRESET. Otherwise it is logged as PTZGOPRESET.
                                       log(If(edit, "PTZSETPRESET", "PTZGOPRESET"), "North", "Gate", CStr(id))
                                   End Sub
        AddHandler editcheck.CheckedChanged, Sub()
                                                 ' The presets are reopened from the rows before
                                                 ' Config switches between edit and normal mode.
                                                 presets.Open(ats.maincontext.servers(0).serverdataset.PRESETS.Select("deviceid=1"))
                                                 presets.Config(editcheck.Checked, "Click a slot to store the camera's position")
                                             End Sub

        buttons.Open(False, tips)
        buttons.SetupShowText(True)
        ' Keys 1 to 3 are the button ids that ButtonClicked later passes back.
        buttons.SetupButtons(New Dictionary(Of Integer, ButtonsControl.ButtonInfo) From {
            {1, New ButtonsControl.ButtonInfo With {.style = SkinButton.enumCheckBoxStyle.Button, .description = "Open gate", .stateoff = -1, .stateon = -1}},
            {2, New ButtonsControl.ButtonInfo With {.style = SkinButton.enumCheckBoxStyle.CheckBox, .description = "Yard lights", .stateoff = -1, .stateon = &HFF00}},
            {3, New ButtonsControl.ButtonInfo With {.style = SkinButton.enumCheckBoxStyle.CheckBox, .description = "Siren", .stateoff = -1, .stateon = &HFF}}})
        buttons.SetupButtonRows(1)
        ' Button 2 starts with state 1.
        buttons.SetupStates(New Dictionary(Of Integer, Integer) From {{2, 1}})
        AddHandler buttons.ButtonClicked, Sub(id, status)
                                              ' A status of 1 shows the joystick button for this
                                              ' id as pressed, and any other status shows it
                                              ' released.
                                              joystick.Button(id, status = 1)
                                              report("ButtonsControl", "ButtonClicked " & id & " status " & status)
                                              ' id - 1 indexes the three names, so the ids must
                                              ' stay 1 to 3 as they are in SetupButtons.
                                              log("CUSTOMBUTTON", {"Open gate", "Yard lights", "Siren"}(id - 1), CStr(status))
                                          End Sub

        Dim picture = IO.Path.Combine(examplefolder, "gate.jpg")
        ' The picture is written to the example folder first, because LoadImage takes a file path.
        IO.File.WriteAllBytes(picture, makepicture("Gate 12:00"))
        ' The viewer shows a frame through its window handle, so the picture is loaded once it has one.
        AddHandler imageviewer.HandleCreated, Sub() imageviewer.LoadImage(picture)

        ' The menu: a node per server and device; each node's context holds its key and image.
        menutree.Columns.Add(New DevExpress.XtraTreeList.Columns.TreeListColumn With {.FieldName = "name", .VisibleIndex = 0, .Width = 280, .SortOrder = DevExpress.Data.ColumnSortOrder.Ascending})
        menutree.OptionsView.ShowColumns = False
        menutree.TextIndent = 6
        menutree.HotTrackColor = Color.FromArgb(90, 90, 120)
        ' The dictionary keys "server" and "camera" are the image keys that each NodeContext below
        ' refers to. The second store holds only a "camera" entry.
        menutree.SetImageStores(New Dictionary(Of String, Bitmap) From {{"server", glyph(Color.SteelBlue)}, {"camera", glyph(Color.Goldenrod)}},
                                New Dictionary(Of String, Bitmap) From {{"camera", glyph(Color.Orange)}})
        ' The node context holds its key, its image key and its sort value. The server node is the
        ' parent of the device nodes added in the loop.
        Dim server = menutree.AppendNode(New Object() {"North"}, Nothing, New NodeContext("s1", "server", 0))
        ' Devices are appended in descending name order. The name column's ascending SortOrder is
        ' what the tree sorts by.
        For Each device In ats.maincontext.servers(0).serverdataset.DEVICES.Select("", "name DESC")
            ' Each device key is made from "s1d" and the device id, so with id 3 the key is
            ' "s1d3".
            menutree.AppendNode(New Object() {device.name}, server, New NodeContext("s1d" & device.id, "camera", device.id))
        Next
        Dim settings = menutree.AppendNode(New Object() {"Settings"}, Nothing, New NodeContext("settings", "server", 1))
        ' The Colours node is given no sort value. Its key is the one the NodeClicked handler
        ' checks to open the colour dialog.
        menutree.AppendNode(New Object() {"Colours"}, settings, New NodeContext("settings.colours", "camera"))
        ' Only the server node starts expanded. Settings stays collapsed until it is clicked.
        server.Expanded = True
        AddHandler menutree.NodeClicked, Sub(sender, context)
                                             ' The expanded or collapsed note is added only for
                                             ' nodes that have children.
                                             report("SkinMenuTreeList", "NodeClicked " & context.nodekey & " (image " & context.imagekey & ", sort value " & context.sortvalue & If(context.node.HasChildren, If(context.node.Expanded, ", expanded", ", collapsed"), "") & ")")
                                             If context.nodekey = "settings.colours" Then choosecolour()
                                         End Sub
    End Sub

    Private Shared Function glyph(colour As Color) As Bitmap
        ' Each glyph is a 16 by 16 bitmap with a filled circle inset by one pixel, 14 pixels
        ' across.
        Dim image As New Bitmap(16, 16)
        Using graphics = System.Drawing.Graphics.FromImage(image)
            graphics.FillEllipse(New SolidBrush(colour), 1, 1, 14, 14)
        End Using
        Return image
    End Function

    ''' <summary>The dialog starts from the zone colour; a confirmed choice becomes the new one.</summary>
    Private Sub choosecolour()
        ' The Using block disposes the dialog once its colour has been read.
        Using dialog As New fColorDialog
            dialog.SetSelectedColor(colourbutton.BackColor)
            dialog.ShowDialog(Me)
            Dim colour = dialog.GetSelectedColor()
            report("fColorDialog", "GetSelectedColor " & colour.R & ", " & colour.G & ", " & colour.B)
            colourbutton.BackColor = colour
            ' The chosen colour also becomes the first colour of the zone surface. Red is kept as
            ' the second, as addsurfacespage set it.
            zones.SetColors(colour, Color.Red)
        End Using
    End Sub

End Class
