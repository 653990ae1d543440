' Edits an event scenario: a dictionary of up to nine native event devices, each keyed "s" +
' server number + "d" + device id, which the user picks by marking devices in UcDeviceViewer21.
' ShowScenario hands in the caller's dictionaries and ResetScenario drops them. Whenever a server
' is opened, those of its devices already in the dictionary are marked in the viewer. Selecting a
' device and ticking CheckBox2 adds or removes its entry, while the panel buttons set its alarm
' and record views or raise Action events so the host can edit its PTZ, output, mail and URL
' actions in place. After each change refreshbasescenario relists the entries in the row labels,
' Panel1_Paint draws an icon for each active action, and Changed is raised.
Imports System.Collections.Generic

Imports atscommon
Imports atscomm
Imports atsobservercommon.galvefen

Imports telmevia
Imports lanradex

Public Class ucEventManager

    ''' <summary>
    ''' Most native entries a scenario may hold; each per-row label array is sized to it, and
    ''' DeviceSelected offers CheckBox2 for an unmarked device only while the dictionary has fewer
    ''' entries than this.
    ''' </summary>
    Private Const EVENTDEVICECOUNT As Integer = 9

    ''' <summary>
    ''' Both dictionaries are the caller's own objects, stored by reference in ShowScenario, so the
    ''' Add, Remove and in-place edits made here change the caller's scenario directly; Nothing
    ''' means no scenario is being edited.
    ''' </summary>
    Private nativeeventdevices As Dictionary(Of String, atsobservercommon.galvefen.cNativeEventDevice)
    Private externaleventdevices As Dictionary(Of String, atsobservercommon.galvefen.cExternalEventDevice)


    ''' <summary>
    ''' Server context currently shown in the viewer, -1 until ServerChanged fires; entry keys and
    ''' serverid use this value plus one, so context 0 gives keys beginning "s1".
    ''' </summary>
    Private eventservercontext As Int16 = -1
    ''' <summary>
    ''' Device that CheckBox2 and the panel buttons act on; set by DeviceSelected and reset to 0
    ''' when a server is refreshed.
    ''' </summary>
    Private eventdeviceid As Int16


    ''' <summary>
    ''' One label per scenario row, indexed 0 to EVENTDEVICECOUNT - 1; row n shows the nth
    ''' dictionary entry in enumeration order.
    ''' </summary>
    Dim scenariopositions(EVENTDEVICECOUNT - 1) As Label
    Dim scenarioservers(EVENTDEVICECOUNT - 1) As Label
    Dim scenarioservernames(EVENTDEVICECOUNT - 1) As Label

    Dim scenariodevices(EVENTDEVICECOUNT - 1) As Label
    Dim scenariodevicenames(EVENTDEVICECOUNT - 1) As Label

    Public Event DeviceViewerServerList()
    ''' <summary>
    ''' Each Action event passes the selected entry (and, for PTZ, the device's presets and tours)
    ''' plus a ByRef flag; a handler edits the entry in place and sets changed to True so this
    ''' control relists, repaints and raises Changed.
    ''' </summary>
    Public Event ActionNativePTZ(ByVal presetrows() As cServerDataSet.PRESETSRow, ByVal tourrows() As cServerDataSet.TOURSRow, ByVal nativeeventdevice As atsobservercommon.galvefen.cNativeEventDevice, ByRef changed As Boolean)
    Public Event ActionNativeOutput(ByVal outputs As Integer, ByVal nativeeventdevice As atsobservercommon.galvefen.cNativeEventDevice, ByRef changed As Boolean)
    Public Event ActionNativeMail(ByVal nativeeventdevice As atsobservercommon.galvefen.cNativeEventDevice, ByRef changed As Boolean)
    Public Event ActionNativeURL(ByVal nativeeventdevice As atsobservercommon.galvefen.cNativeEventDevice, ByRef changed As Boolean)
    Public Event ActionExternalOutput(ByVal externaleventdevices As Generic.Dictionary(Of String, atsobservercommon.galvefen.cExternalEventDevice), ByRef changed As Boolean)
    Public Event Changed()

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Builds the five per-row label arrays from the designer labels of each prefix;
        ' refreshbasescenario and Panel1_Paint index rows by these arrays.
        GetControlArray(Me, scenariopositions, "Label1")
        GetControlArray(Me, scenarioservernames, "Label2")
        GetControlArray(Me, scenarioservers, "Label3")
        GetControlArray(Me, scenariodevicenames, "Label4")
        GetControlArray(Me, scenariodevices, "Label5")

    End Sub

    ''' <summary>
    ''' Stores the caller's dictionaries and enables editing, then relists the entries.
    ''' </summary>
    Public Sub ShowScenario(ByVal nativedevices As Dictionary(Of String, cNativeEventDevice), ByVal externaldevices As Dictionary(Of String, cExternalEventDevice))
        nativeeventdevices = nativedevices
        externaleventdevices = externaldevices
        ' Multiple selection lets several devices stay marked at once, one for each scenario
        ' entry.
        UcDeviceViewer21.SelectionMode = lanradex.ucDeviceViewer.SelectionModeEnum.Multiple
        Panel3.Enabled = True
        refreshbasescenario()
        ' Re-marks the open server's devices so the viewer matches the new dictionary; skipped
        ' while no server is open.
        If UcDeviceViewer21.servercontext > -1 Then
            refreshserverscenario(UcDeviceViewer21.servercontext)
        End If
    End Sub

    ''' <summary>
    ''' Returns the control to plain browsing: no scenario, single selection and the editing panel
    ''' disabled; refreshbasescenario then hides all rows and the paint handler draws nothing.
    ''' </summary>
    Public Sub ResetScenario()
        nativeeventdevices = Nothing
        externaleventdevices = Nothing
        UcDeviceViewer21.SelectionMode = lanradex.ucDeviceViewer.SelectionModeEnum.Single
        Panel3.Enabled = False
        refreshbasescenario()
        If UcDeviceViewer21.servercontext > -1 Then
            refreshserverscenario(UcDeviceViewer21.servercontext)
        End If
    End Sub

    Public Sub DeviceViewerOpenServer(ByVal context As Int16)
        UcDeviceViewer21.OpenServer(context, False, False)
    End Sub

    Public Sub DeviceViewerCloseServer()
        UcDeviceViewer21.CloseServer()
    End Sub

    Public Sub DeviceViewerLockServer(ByVal lock As Boolean)
        UcDeviceViewer21.LockServer(lock)
    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        MyBase.OnHandleCreated(e)
        Label9.Width = 1
    End Sub

    ''' <summary>
    ''' Ignored when no scenario is loaded. Otherwise CheckBox2 and the action buttons are offered
    ''' only if the device is already in the scenario or there is room for one more, so the
    ''' nine-entry limit can't be passed from here.
    ''' </summary>
    Private Sub UcDeviceViewer21_DeviceSelected(ByVal index As Integer) Handles UcDeviceViewer21.DeviceSelected
        If IsNothing(nativeeventdevices) Then
            Exit Sub
        End If

        Dim deviceid As Int16
        Dim marked_ As Boolean


        deviceid = UcDeviceViewer21.GetDevice(index)
        eventdeviceid = deviceid

        CheckBox2.Visible = False
        marked_ = UcDeviceViewer21.IsMarked(deviceid)
        If marked_ = True Then
            CheckBox2.Visible = True
        ElseIf nativeeventdevices.Count < EVENTDEVICECOUNT Then
            CheckBox2.Visible = True
        End If


        If CheckBox2.Visible = False Then
            UcPanelButton1.Visible = False
            UcPanelButton2.Visible = False
            UcPanelButton3.Visible = False
            UcPanelButton4.Visible = False
            UcPanelButton5.Visible = False
            UcPanelButton6.Visible = False
        Else
            UcPanelButton1.Visible = True
            UcPanelButton2.Visible = True
            UcPanelButton3.Visible = True
            UcPanelButton4.Visible = True
            UcPanelButton5.Visible = True
            UcPanelButton6.Visible = True
            ' show checkbox
            CheckBox2.Tag = 1
            CheckBox2.Checked = False
            CheckBox2.Checked = UcDeviceViewer21.IsMarked(deviceid)
            CheckBox2.Tag = 0
        End If

    End Sub

    ''' <summary>
    ''' Tracks the viewer's server so new entry keys and serverid values use the right server
    ''' number.
    ''' </summary>
    Private Sub UcDeviceViewer21_ServerChanged() Handles UcDeviceViewer21.ServerChanged
        eventservercontext = UcDeviceViewer21.servercontext
        refreshserverscenario(eventservercontext)
    End Sub

    Private Sub UcDeviceViewer21_ServerList() Handles UcDeviceViewer21.ServerList
        RaiseEvent DeviceViewerServerList()
    End Sub

    ''' <summary>
    ''' Clears CheckBox2 without touching the dictionary (Tag = 1), reopens the server in the viewer
    ''' and marks each entry whose serverid minus one equals this context; for example entry s2d5 is
    ''' marked when context 1 is shown.
    ''' </summary>
    Private Sub refreshserverscenario(ByVal servercontext As Int16)

        CheckBox2.Tag = 1
        CheckBox2.Checked = False
        CheckBox2.Tag = 0
        CheckBox2.Visible = False
        UcDeviceViewer21.OpenServer(servercontext, True, False)

        If Not IsNothing(nativeeventdevices) Then
            For Each itm As KeyValuePair(Of String, cNativeEventDevice) In nativeeventdevices
                If itm.Value.serverid - 1 = servercontext Then
                    UcDeviceViewer21.Mark(itm.Value.deviceid, True)
                End If
            Next
        End If

        ' Clears the selection; DeviceSelected sets it again before CheckBox2 is shown.
        eventdeviceid = 0

    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Unticking resets the alarm and record buttons and hides Panel2 in every case; only a
        ' user change (Tag not 1) goes on to unmark the device, remove its entry and raise
        ' Changed.
        If CheckBox2.Checked = False Then
            UcPanelButton1.SilentCheckEx(0)
            UcPanelButton2.SilentCheckEx(0)

            Panel2.Hide()
            If CheckBox2.Tag = 1 Then
                Exit Sub
            End If
            UcDeviceViewer21.Mark(eventdeviceid, False)
            nativeeventdevices.Remove("s" & cConvert.ToString(eventservercontext + 1) & "d" & cConvert.ToString(eventdeviceid))

            refreshbasescenario()
            RaiseEvent Changed()

        Else
            ' A user tick creates the entry: serverid is context + 1 and position is one past the
            ' current count, so with three entries the new one gets position 4; its mail action
            ' starts from the server's default SMTP settings.
            If CheckBox2.Tag = 0 Then
                Dim nativeeventdevice As New cNativeEventDevice

                nativeeventdevice.serverid = eventservercontext + 1
                nativeeventdevice.deviceid = eventdeviceid
                nativeeventdevice.position = nativeeventdevices.Count + 1
                LoadDefaultSMTP(eventservercontext, nativeeventdevice.mailaction)

                UcDeviceViewer21.Mark(eventdeviceid, True)
                nativeeventdevices.Add("s" & cConvert.ToString(eventservercontext + 1) & "d" & cConvert.ToString(eventdeviceid), nativeeventdevice)

                refreshbasescenario()
                RaiseEvent Changed()


            End If

            ' Runs for both user and programmatic ticks, loading the panel for the entry that now
            ' exists.
            Panel2.Show()
            ' The device row supplies the PTZ and port flags: the PTZ button is enabled only when
            ' ptz is 1, and the output button only when port is 1 and the device type has at least
            ' one output.
            Dim devicerows() As cServerDataSet.DEVICESRow = servers(eventservercontext).serverdataset.DEVICES.Select("id=" & cConvert.ToString(eventdeviceid))
            Dim devicetype As cDeviceType = GetDeviceType(eventservercontext, eventdeviceid, devicerows(0).devicetypeid, False)

            UcPanelButton1.Enabled = True
            UcPanelButton2.Enabled = True
            UcPanelButton3.Enabled = devicerows(0).ptz = 1
            UcPanelButton4.Enabled = devicerows(0).port = 1 And devicetype.outputs > 0
            UcPanelButton5.Enabled = True
            UcPanelButton6.Enabled = True

            ' The URL button stays disabled when the system version is below 4.0.3.
            If cVersion.FromString(admin.systemversion).CompareTo(New cVersion(4, 0, 3)) < 0 Then
                UcPanelButton6.Enabled = False
            End If

            ' Shows the entry's stored alarm and record view values on the two toggle buttons.
            UcPanelButton1.SilentCheckEx(nativeeventdevices("s" & cConvert.ToString(eventservercontext + 1) & "d" & cConvert.ToString(eventdeviceid)).alarmview)
            UcPanelButton2.SilentCheckEx(nativeeventdevices("s" & cConvert.ToString(eventservercontext + 1) & "d" & cConvert.ToString(eventdeviceid)).recordview)

        End If
    End Sub

    ''' <summary>
    ''' Hides and blanks all nine rows, then fills one row per entry in dictionary enumeration order
    ''' with its server number and device id. Panel1.Refresh then repaints the icon strip, whose
    ''' rows follow the same order.
    ''' </summary>
    Private Sub refreshbasescenario()
        Dim index As Integer
        Dim itm As KeyValuePair(Of String, cNativeEventDevice)

        For index = 0 To 8
            scenarioservers(index).Text = String.Empty
            scenariodevices(index).Text = String.Empty

            scenariopositions(index).Visible = False
            scenarioservers(index).Visible = False
            scenarioservernames(index).Visible = False
            scenariodevicenames(index).Visible = False
            scenariodevices(index).Visible = False

        Next

        index = 0
        If Not IsNothing(nativeeventdevices) Then
            For Each itm In nativeeventdevices
                scenarioservers(index).Text = itm.Value.serverid
                scenariodevices(index).Text = itm.Value.deviceid

                scenariopositions(index).Visible = True
                scenarioservers(index).Visible = True
                scenarioservernames(index).Visible = True
                scenariodevicenames(index).Visible = True
                scenariodevices(index).Visible = True
                index = index + 1
            Next
        End If

        Panel1.Refresh()
    End Sub

    ''' <summary>
    ''' Draws, on each listed row, a strip of icons taken from the panel buttons for the entry's
    ''' active settings, left to right: alarm view, record view, PTZ, outputs, mail, URL.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim objectattributes As Imaging.ImageAttributes
        Dim xoffset, yoffset, xstep As Integer
        Dim imagesize As Size
        Dim itm As KeyValuePair(Of String, cNativeEventDevice)
        Dim rowindex, colindex As Integer

        If IsNothing(nativeeventdevices) = True Then
            Exit Sub
        End If

        ' Icons are 16 by 16 and step 24 across, both scaled by the monitor DPI factors; rows are
        ' spaced by the gap between the first two Label1 labels. At factors of 1, an entry with
        ' alarm view 1, PTZ and mail active draws icons at x = 6, 30 and 54.
        imagesize.Width = 16 * monitordpixfactor
        imagesize.Height = 16 * monitordpiyfactor
        xoffset = 6 * monitordpixfactor
        yoffset = Label1_1.Top - Label1_0.Top
        xstep = 24 * monitordpixfactor

        objectattributes = New Imaging.ImageAttributes
        ' TileFlipXY keeps the bicubic scaling from blending the icon edges with empty pixels
        ' outside the source image.
        objectattributes.SetWrapMode(Drawing2D.WrapMode.TileFlipXY)
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

        rowindex = 0
        For Each itm In nativeeventdevices
            Dim currentxoffset, currentyoffset As Integer

            currentxoffset = xoffset
            currentyoffset = rowindex * yoffset

            ' Stops at the first hidden row, so painting never runs past what refreshbasescenario
            ' has listed.
            If scenariopositions(rowindex).Visible = False Then
                Exit For
            End If

            ' A value of 1 draws the button's normal image and -1 its ImageEx; any other value
            ' draws nothing and takes no space in the strip.
            If itm.Value.alarmview = 1 Then
                e.Graphics.DrawImage(UcPanelButton1.Image, New Rectangle(currentxoffset, currentyoffset, imagesize.Width, imagesize.Height), _
                                     0, 0, UcPanelButton1.Image.Width, UcPanelButton1.Image.Height, GraphicsUnit.Pixel, objectattributes)
                currentxoffset = currentxoffset + xstep

            End If


            If itm.Value.alarmview = -1 Then
                e.Graphics.DrawImage(UcPanelButton1.ImageEx, New Rectangle(currentxoffset, currentyoffset, imagesize.Width, imagesize.Height), _
                                     0, 0, UcPanelButton1.ImageEx.Width, UcPanelButton1.ImageEx.Height, GraphicsUnit.Pixel, objectattributes)
                currentxoffset = currentxoffset + xstep
            End If

            If itm.Value.recordview = 1 Then
                e.Graphics.DrawImage(UcPanelButton2.Image, New Rectangle(currentxoffset, currentyoffset, imagesize.Width, imagesize.Height), _
                                     0, 0, UcPanelButton2.Image.Width, UcPanelButton2.Image.Height, GraphicsUnit.Pixel, objectattributes)
                currentxoffset = currentxoffset + xstep

            End If

            If itm.Value.recordview = -1 Then
                e.Graphics.DrawImage(UcPanelButton2.ImageEx, New Rectangle(currentxoffset, currentyoffset, imagesize.Width, imagesize.Height), _
                                     0, 0, UcPanelButton2.ImageEx.Width, UcPanelButton2.ImageEx.Height, GraphicsUnit.Pixel, objectattributes)
                currentxoffset = currentxoffset + xstep
            End If

            If itm.Value.ptzaction.active = True Then
                e.Graphics.DrawImage(UcPanelButton3.Image, New Rectangle(currentxoffset, currentyoffset, imagesize.Width, imagesize.Height), _
                                     0, 0, UcPanelButton3.Image.Width, UcPanelButton3.Image.Height, GraphicsUnit.Pixel, objectattributes)
                currentxoffset = currentxoffset + xstep
            End If

            ' Only the first eight output actions are checked, and Exit For draws a single output
            ' icon however many are active.
            For colindex = 0 To 7
                If itm.Value.outputactions(colindex).active = True Then
                    e.Graphics.DrawImage(UcPanelButton4.Image, New Rectangle(currentxoffset, currentyoffset, imagesize.Width, imagesize.Height), _
                                         0, 0, UcPanelButton4.Image.Width, UcPanelButton4.Image.Height, GraphicsUnit.Pixel, objectattributes)
                    currentxoffset = currentxoffset + xstep
                    Exit For
                End If
            Next

            If itm.Value.mailaction.active = True Then
                e.Graphics.DrawImage(UcPanelButton5.Image, New Rectangle(currentxoffset, currentyoffset, imagesize.Width, imagesize.Height), _
                                     0, 0, UcPanelButton5.Image.Width, UcPanelButton5.Image.Height, GraphicsUnit.Pixel, objectattributes)
                currentxoffset = currentxoffset + xstep
            End If

            If itm.Value.urlaction.active = True Then
                e.Graphics.DrawImage(UcPanelButton6.Image, New Rectangle(currentxoffset, currentyoffset, imagesize.Width, imagesize.Height), _
                                     0, 0, UcPanelButton6.Image.Width, UcPanelButton6.Image.Height, GraphicsUnit.Pixel, objectattributes)
                currentxoffset = currentxoffset + xstep
            End If


            rowindex = rowindex + 1
        Next


        objectattributes.Dispose()
    End Sub

    ''' <summary>
    ''' Stores the button's CheckedEx value as the selected entry's alarm view, whose values 1 and
    ''' -1 choose the icon drawn, then relists and repaints the rows.
    ''' </summary>
    Private Sub UcPanelButton1_CheckedChanged(ByVal sender As Object) Handles UcPanelButton1.CheckedChanged
        nativeeventdevices("s" & cConvert.ToString(eventservercontext + 1) & "d" & cConvert.ToString(eventdeviceid)).alarmview = UcPanelButton1.CheckedEx
        refreshbasescenario()
        RaiseEvent Changed()

    End Sub

    ''' <summary>
    ''' Same as the alarm button, for the entry's record view.
    ''' </summary>
    Private Sub UcPanelButton2_CheckedChanged(ByVal sender As Object) Handles UcPanelButton2.CheckedChanged
        nativeeventdevices("s" & cConvert.ToString(eventservercontext + 1) & "d" & cConvert.ToString(eventdeviceid)).recordview = UcPanelButton2.CheckedEx
        refreshbasescenario()
        RaiseEvent Changed()

    End Sub

    ''' <summary>
    ''' Presets are passed sorted by id and tours by name, both filtered to the selected device;
    ''' nothing is redrawn unless a handler sets changed.
    ''' </summary>
    Private Sub UcPanelButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcPanelButton3.Click
        Dim changed As Boolean

        Dim presetrows() As cServerDataSet.PRESETSRow = servers(eventservercontext).serverdataset.PRESETS.Select("deviceid=" & cConvert.ToString(eventdeviceid), "id")
        Dim tourrows() As cServerDataSet.TOURSRow = servers(eventservercontext).serverdataset.TOURS.Select("deviceid=" & cConvert.ToString(eventdeviceid), "name")
        Dim nativeeventdevice As cNativeEventDevice = nativeeventdevices("s" & cConvert.ToString(eventservercontext + 1) & "d" & cConvert.ToString(eventdeviceid))

        RaiseEvent ActionNativePTZ(presetrows, tourrows, nativeeventdevice, changed)

        If changed = True Then
            refreshbasescenario()
            RaiseEvent Changed()

        End If
    End Sub

    ''' <summary>
    ''' The device type's output count is passed along so the handler knows how many outputs the
    ''' device has.
    ''' </summary>
    Private Sub UcPanelButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcPanelButton4.Click
        Dim changed As Boolean

        Dim devicerows() As cServerDataSet.DEVICESRow = servers(eventservercontext).serverdataset.DEVICES.Select("id=" & cConvert.ToString(eventdeviceid))
        Dim devicetype As cDeviceType = GetDeviceType(eventservercontext, eventdeviceid, devicerows(0).devicetypeid, False)
        Dim outputs As Integer = devicetype.outputs
        Dim nativeeventdevice As cNativeEventDevice = nativeeventdevices("s" & cConvert.ToString(eventservercontext + 1) & "d" & cConvert.ToString(eventdeviceid))

        RaiseEvent ActionNativeOutput(outputs, nativeeventdevice, changed)
        If changed = True Then
            refreshbasescenario()
            RaiseEvent Changed()

        End If
    End Sub


    ''' <summary>
    ''' Raises ActionNativeMail for the selected entry, whose mail action was seeded with the
    ''' default SMTP settings when it was added.
    ''' </summary>
    Private Sub UcPanelButton5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcPanelButton5.Click
        Dim changed As Boolean

        Dim nativeeventdevice As cNativeEventDevice = nativeeventdevices("s" & cConvert.ToString(eventservercontext + 1) & "d" & cConvert.ToString(eventdeviceid))

        RaiseEvent ActionNativeMail(nativeeventdevice, changed)

        If changed = True Then
            refreshbasescenario()
            RaiseEvent Changed()

        End If
    End Sub

    ''' <summary>
    ''' Handles UcPanelButton50 and hands the whole external dictionary to the host; only Changed is
    ''' raised afterwards, since the rows and icons show native entries alone.
    ''' </summary>
    Private Sub UcPanelButton6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcPanelButton50.Click
        Dim changed As Boolean

        RaiseEvent ActionExternalOutput(externaleventdevices, changed)

        If changed = True Then
            RaiseEvent Changed()
        End If
    End Sub

    ''' <summary>
    ''' Handles UcPanelButton6, the URL button that is disabled below system version 4.0.3, and
    ''' raises ActionNativeURL for the selected entry.
    ''' </summary>
    Private Sub UcPanelButton7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UcPanelButton6.Click
        Dim changed As Boolean

        Dim nativeeventdevice As cNativeEventDevice = nativeeventdevices("s" & cConvert.ToString(eventservercontext + 1) & "d" & cConvert.ToString(eventdeviceid))

        RaiseEvent ActionNativeURL(nativeeventdevice, changed)

        If changed = True Then
            refreshbasescenario()
            RaiseEvent Changed()

        End If

    End Sub

End Class
