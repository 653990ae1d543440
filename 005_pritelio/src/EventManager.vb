' Edits a list of event devices, holding at most 64 entries, each tied to a server and a device
' picked in an embedded device viewer. ShowScenario hands in the list. Selecting a device in the
' viewer records eventdeviceid and shows the add checkbox. Ticking it adds an entry keyed
' "s<server>d<device>" and unticking removes it; after each change the label rows are rebuilt by
' refreshbasescenario and EventChanged is raised. The action buttons raise Action* events so the
' host can edit the selected entry and report back through a ByRef changed flag. The list paint
' handler draws one icon per active action beside each row. Setting addcheckbox.Tag to 1 around
' programmatic changes keeps CheckedChanged from adding or removing entries.
Imports atsobservercommon.ats
Imports atscommon
Imports atscomm

Public Class EventManager
    Inherits telmevia.SkinUserControl

    ''' <summary>
    ''' Shadows hides any base events with these names; DeviceServerList forwards the viewer's
    ''' ServerList, and EventChanged follows every edit to the list or to an entry's actions.
    ''' </summary>
    Shadows Event DeviceServerList()
    Shadows Event EventChanged()

#Region "Constructor"

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "DeviceViewer"

    ''' <summary>
    ''' Passes straight through to the embedded device viewer.
    ''' </summary>
    Public Property ToolTipIndex() As Integer
        Get
            Return eventdeviceviewer.ToolTipIndex
        End Get

        Set(ByVal value As Integer)
            eventdeviceviewer.ToolTipIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the caller's list as the one edited here, turns on single selection and rebuilds the
    ''' rows. If the viewer already has a server open (context above -1), it reopens that server so
    ''' the list's devices are marked again.
    ''' </summary>
    Public Sub ShowScenario(ByVal nativedevicelist As cKeyList(Of String, cNativeEventDevice))

        nativeeventdevicelist = nativedevicelist

        eventdeviceviewer.SelectionMode = lanradex.DeviceViewer.SelectMode.Single

        Me.listpanel.AutoScrollPosition = Point.Empty

        refreshbasescenario()

        If eventdeviceviewer.mainservercontext > -1 Then refreshserverscenario(eventdeviceviewer.mainservercontext)

    End Sub

    ''' <summary>
    ''' With the list set to Nothing, the rows are cleared, the paint handler draws nothing and
    ''' DeviceSelected returns at once; selection in the viewer is switched off.
    ''' </summary>
    Public Sub ResetScenario()

        nativeeventdevicelist = Nothing

        eventdeviceviewer.SelectionMode = lanradex.DeviceViewer.SelectMode.Off

        Me.listpanel.AutoScrollPosition = Point.Empty

        refreshbasescenario()

        If eventdeviceviewer.mainservercontext > -1 Then refreshserverscenario(eventdeviceviewer.mainservercontext)

    End Sub

    Public Sub DeviceViewerAutoOpenServer()

        eventdeviceviewer.AutoOpenServer(maincontext)

    End Sub

    ''' <summary>
    ''' The special flag is stored so that later reopens in refreshserverscenario use the same
    ''' setting.
    ''' </summary>
    Public Sub DeviceViewerOpenServer(ByVal context As Short, Optional ByVal special As Boolean = False)

        showspecial = special

        eventdeviceviewer.OpenServer(maincontext, context, False, showspecial, True)

    End Sub

    Public Sub DeviceViewerCloseServer()

        eventdeviceviewer.CloseServer(True)

    End Sub

    Public Sub DeviceViewerLockServer(ByVal lock As Boolean)

        eventdeviceviewer.LockServer(lock)

    End Sub

    Public Sub DeviceViewerToggleSearch()

        eventdeviceviewer.ToggleSearch()

    End Sub

    Public Sub DeviceViewerSelectDevice(ByVal servercontext As Short, ByVal deviceid As Short)

        eventdeviceviewer.SelectDevice(servercontext, deviceid)

    End Sub

    ''' <summary>
    ''' Other code here treats any value above -1 as an open server.
    ''' </summary>
    Public Function DeviceViewerGetContext() As Short

        Return eventdeviceviewer.mainservercontext

    End Function

#End Region

#Region "Layout"

    ''' <summary>
    ''' Layout waits for a window handle; OnHandleCreated calls this again once the handle exists.
    ''' Example at factor 1 and Height 600: margin 8, respondpanel.Top 300, viewer height 292,
    ''' addcheckbox.Top 310, and summarylabel sits 8 below respondpanel. The list starts 32 below
    ''' summarylabel and fills the rest of the height.
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs) 'fix mozaic problem

        If IsHandleCreated = False Then Exit Sub

        MyBase.OnSizeChanged(e)

        eventdeviceviewer.Width = Me.Width
        summarylabel.Width = Me.Width
        listpanel.Width = Me.Width

        ' The DPI factor is multiplied in and the result converted to Integer, so the margin grows
        ' with vertical DPI.
        Dim margin As Integer = 8 * telmevia.Skin.monitordpiyfactor

        respondpanel.Top = Me.Height \ 2
        eventdeviceviewer.Height = respondpanel.Top - margin
        addcheckbox.Top = respondpanel.Top + margin + CInt(2 * telmevia.Skin.monitordpiyfactor)
        summarylabel.Top = respondpanel.Top + respondpanel.Height + margin
        listpanel.Top = summarylabel.Top + (margin * 4)
        listpanel.Height = Me.Height - listpanel.Top

    End Sub

    ''' <summary>
    ''' Applies the layout that OnSizeChanged skipped while there was no handle.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        MyBase.OnHandleCreated(e)
        OnSizeChanged(e)
    End Sub

#End Region

#Region "Common"

    ''' <summary>
    ''' The list being edited, readable by position and by "s&lt;serverid&gt;d&lt;deviceid&gt;" key;
    ''' Nothing means no scenario is shown.
    ''' </summary>
    Private nativeeventdevicelist As cKeyList(Of String, cNativeEventDevice)

#End Region

#Region "DeviceViewer Events"

    ''' <summary>
    ''' The checkbox appears if the device is already marked, so it can be removed, or if the list
    ''' holds fewer than 64 entries, so one can be added. With Tag at 1, Checked is first set False
    ''' and then to the mark state. For a marked device this is a False-to-True change, so
    ''' CheckedChanged still shows the respond panel and loads the entry's button states without
    ''' adding anything.
    ''' </summary>
    Private Sub eventdeviceviewer_DeviceSelected(ByVal value As Integer, ByVal isindex As Boolean) Handles eventdeviceviewer.DeviceSelected

        If (nativeeventdevicelist Is Nothing) Then Return

        Dim deviceid As Short = eventdeviceviewer.GetDevice(value)

        Me.eventdeviceid = deviceid

        addcheckbox.Visible = False

        If eventdeviceviewer.IsDeviceMarked(deviceid) Then
            addcheckbox.Visible = True
        Else
            If nativeeventdevicelist.Count < EVENTDEVICETOTALCOUNT Then
                addcheckbox.Visible = True
            End If
        End If

        If addcheckbox.Visible = False Then
            respondpanel.Hide()
        Else
            addcheckbox.Tag = 1
            addcheckbox.Checked = False
            addcheckbox.Checked = eventdeviceviewer.IsDeviceMarked(deviceid)
            addcheckbox.Tag = 0
        End If

    End Sub

    ''' <summary>
    ''' The context is stored first because every entry key and dataset lookup below is built from
    ''' eventservercontext.
    ''' </summary>
    Private Sub eventdeviceviewer_ServerChanged() Handles eventdeviceviewer.ServerChanged

        eventservercontext = eventdeviceviewer.mainservercontext

        refreshserverscenario(eventservercontext)

    End Sub

    Private Sub eventdeviceviewer_ServerList() Handles eventdeviceviewer.ServerList

        RaiseEvent DeviceServerList()

    End Sub

    'THIS SECTION COVERS AUTOMATIC USAGE REFRESH AFTER DEVICE SELECT
    Private eventservercontext As Short = -1

    ''' <summary>
    ''' Resets the checkbox without touching the list, reopens the server when its slot exists, then
    ''' marks every entry that belongs to this server. It ends with no device selected
    ''' (eventdeviceid 0), so the user must pick a device again.
    ''' </summary>
    Private Sub refreshserverscenario(ByVal servercontext As Short) 'refreshes the panel to represent the express selection of eventserver's devices

        addcheckbox.Tag = 1 'BLOCKS THE EFFECTS OF THE ADD CHECKBOX VALUE CHANGE
        addcheckbox.Checked = 0
        addcheckbox.Tag = 0
        addcheckbox.Visible = False

        If maincontext.servers(servercontext) Is Nothing = False Then eventdeviceviewer.OpenServer(maincontext, servercontext, True, showspecial, True)

        If nativeeventdevicelist IsNot Nothing Then

            Dim index As Integer
            Dim nativeeventdevice As cNativeEventDevice

            For index = 0 To nativeeventdevicelist.Count - 1

                nativeeventdevice = nativeeventdevicelist.Item(index)

                ' serverid is one-based and the context zero-based; serverid 3 matches context 2.
                If nativeeventdevice.serverid - 1 = servercontext Then eventdeviceviewer.MarkDevice(nativeeventdevice.deviceid, True, False)

            Next

        End If

        eventdeviceviewer.MarkRefresh()

        eventdeviceid = 0

    End Sub

    ''' <summary>
    ''' The key adds one to the context; context 0 with device 5 gives "s1d5", the same form used
    ''' when entries are added. Unchecking always clears the view and record states and hides the
    ''' respond panel. Only a user change (Tag 0) then unmarks the device, removes the entry and
    ''' notifies.
    ''' </summary>
    Private Sub addcheckbox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles addcheckbox.CheckedChanged

        Dim nativeeventdevicekey As String = "s" & Converter.ToString(eventservercontext + 1) & "d" & Converter.ToString(eventdeviceid)

        If addcheckbox.Checked = False Then
            viewbutton.CheckStatus = 0
            recordbutton.CheckStatus = 0
            respondpanel.Hide()
            If addcheckbox.Tag = 1 Then Exit Sub
            eventdeviceviewer.MarkDevice(eventdeviceid, False, True)
            nativeeventdevicelist.Remove(nativeeventdevicekey)
            refreshbasescenario()
            RaiseEvent EventChanged()
        Else
            ' Tag 0 means the user ticked the box, so a new entry with position 0 and lockdata "0"
            ' is added. Tag 1 means the selection handler is showing an existing entry, so only
            ' the panel is set up.
            If addcheckbox.Tag = 0 Then
                Dim nativeeventdevice As New cNativeEventDevice
                nativeeventdevice.serverid = eventservercontext + 1
                nativeeventdevice.deviceid = eventdeviceid
                nativeeventdevice.position = 0
                nativeeventdevice.lockdata = "0"
                eventdeviceviewer.MarkDevice(eventdeviceid, True, True)
                nativeeventdevicelist.Add(nativeeventdevicekey, nativeeventdevice)
                refreshbasescenario()
                ' refreshbasescenario has just moved placelabel below the last row, so this
                ' scrolls the new row into view.
                Me.listpanel.ScrollControlIntoView(Me.placelabel)
                RaiseEvent EventChanged()
            End If
            respondpanel.Show()
            ' Only ids below 1000 are looked up in the DEVICES table. PTZ needs the row's ptz flag
            ' at 1; output needs port at 1 and a device type with at least one output. Higher ids
            ' get no PTZ, output or reset actions.
            If eventdeviceid < 1000 Then
                Dim devicerows() As MainServerDataSet.DEVICESRow = maincontext.servers(eventservercontext).serverdataset.DEVICES.Select("id=" & Converter.ToString(eventdeviceid))
                Dim cameratype As MainDeviceType = GetDeviceType(maincontext, eventservercontext, eventdeviceid, devicerows(0).devicetypeid)
                ptzbutton.Enabled = devicerows(0).ptz = 1
                outputbutton.Enabled = devicerows(0).port = 1 AndAlso cameratype.outputs > 0
                resetbutton.Enabled = True
            Else
                ptzbutton.Enabled = False
                outputbutton.Enabled = False
                resetbutton.Enabled = False
            End If
            viewbutton.Enabled = True
            recordbutton.Enabled = True
            mailbutton.Enabled = True
            scriptbutton.Enabled = True
            ' Reset stays disabled when the connected system version is below 5.1.2, whatever the
            ' device.
            If maincontext.systemversion.CompareTo(New PlatformVersion(5, 1, 2)) < 0 Then resetbutton.Enabled = False

            ' The entry must exist under this key at this point: it was just added, or the device
            ' was marked because it is in the list.
            viewbutton.CheckStatus = nativeeventdevicelist.Item(nativeeventdevicekey).alarmviewex
            recordbutton.CheckStatus = nativeeventdevicelist.Item(nativeeventdevicekey).recordviewex
        End If

    End Sub

    ''' <summary>
    ''' Device selected in the viewer on the server in eventservercontext; refreshserverscenario
    ''' sets it to 0.
    ''' </summary>
    Private eventdeviceid As Short

    'THIS SECTION COVERS THE DRAWING OF THE DEVICE SCENARIO BASED ON THE LIST OF EVENT SERVERS AND DEVICES

    Private allidlabels(EVENTDEVICETOTALCOUNT - 1) As Label
    ''' <summary>
    ''' Every row array holds 64 slots. Slot 0 holds the designer labels from Load; the other slots
    ''' are filled only when refreshbasescenario first needs that row.
    ''' </summary>
    Private allcameralabels(EVENTDEVICETOTALCOUNT - 1) As Label
    Private allserverlabels(EVENTDEVICETOTALCOUNT - 1) As Label
    ''' <summary>
    ''' Shown rows always run from index 0 without gaps, which lets the clearing loop stop at the
    ''' first hidden row.
    ''' </summary>
    Private allvisible(EVENTDEVICETOTALCOUNT - 1) As Boolean
    Private showspecial As Boolean
    ''' <summary>
    ''' Upper limit on entries; DeviceSelected hides the add checkbox for unmarked devices once the
    ''' list reaches it.
    ''' </summary>
    Const EVENTDEVICETOTALCOUNT As Integer = 64
    ''' <summary>
    ''' Filled from GetText only in skin run mode; otherwise it stays Nothing and row text such as "
    ''' 5" starts with a space.
    ''' </summary>
    Private cameratext As String

    ''' <summary>
    ''' Hides all shown rows, then fills rows 0 to Count-1 from the list, creating labels as needed.
    ''' placelabel goes two label heights below the last row's top, or to 0 when the list is empty.
    ''' The final Refresh repaints the action icons.
    ''' </summary>
    Private Sub refreshbasescenario()

        Dim top As Integer

        For index As Integer = 0 To EVENTDEVICETOTALCOUNT - 1

            If allvisible(index) = False Then Exit For

            allcameralabels(index).Text = ""
            allserverlabels(index).Text = ""
            allidlabels(index).Visible = False
            allcameralabels(index).Visible = False
            allserverlabels(index).Visible = False
            allvisible(index) = False

        Next

        If nativeeventdevicelist IsNot Nothing Then

            Dim nativeeventdevice As cNativeEventDevice

            For index As Integer = 0 To nativeeventdevicelist.Count - 1

                If allidlabels(index) Is Nothing Then createposition(index)

                nativeeventdevice = nativeeventdevicelist.Item(index)

                allserverlabels(index).Text = "S " & Converter.ToString(nativeeventdevice.serverid)
                ' Ids of 1000 and above have no camera number and are shown as "N".
                If nativeeventdevice.deviceid < 1000 Then
                    allcameralabels(index).Text = cameratext & " " & Converter.ToString(nativeeventdevice.deviceid)
                Else
                    allcameralabels(index).Text = cameratext & " N"
                End If
                allidlabels(index).Visible = True
                allcameralabels(index).Visible = True
                allserverlabels(index).Visible = True
                allvisible(index) = True
                top = allidlabels(index).Top + (2 * allidlabels(index).Height)

            Next

        End If

        placelabel.Top = top
        listpanel.Refresh()

    End Sub

    ''' <summary>
    ''' Icons are drawn straight onto the panel, not as controls. A row's top is the scroll offset
    ''' (zero or negative) plus index × 36 × factor; at factor 1, index 2 and no scroll that is 72.
    ''' Each icon drawn moves the next one right by 40 × factor, starting at respondpanel.Left.
    ''' </summary>
    Private Sub listpanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles listpanel.Paint

        If nativeeventdevicelist Is Nothing Then Return

        Dim sizeimage As Size
        sizeimage.Width = 26 * telmevia.Skin.monitordpixfactor
        sizeimage.Height = 26 * telmevia.Skin.monitordpiyfactor
        Dim space As Integer = 40 * telmevia.Skin.monitordpixfactor
        Dim left As Integer
        Dim top As Integer

        Dim ia As New System.Drawing.Imaging.ImageAttributes()
        ' TileFlipXY mirrors pixels at the image edges during bicubic scaling, so the icon borders
        ' do not blend with transparent pixels.
        ia.SetWrapMode(Drawing2D.WrapMode.TileFlipXY)

        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

        For index As Integer = 0 To nativeeventdevicelist.Count - 1
            Dim nativeeventdevice As cNativeEventDevice = nativeeventdevicelist.Item(index)
            left = respondpanel.Left
            top = listpanel.AutoScrollPosition.Y + index * CInt(36 * telmevia.Skin.monitordpiyfactor)
            ' The view and record values are tri-state: 1 draws the on image, -1 the off image and
            ' 0 draws nothing.
            If nativeeventdevice.alarmviewex = 1 Then
                e.Graphics.DrawImage(viewbutton.Image, New Rectangle(left, top, sizeimage.Width, sizeimage.Height), 0, 0, viewbutton.Image.Width, viewbutton.Image.Height, GraphicsUnit.Pixel, ia)
                left += space
            End If
            If nativeeventdevice.alarmviewex = -1 Then
                e.Graphics.DrawImage(viewbutton.ImageOff, New Rectangle(left, top, sizeimage.Width, sizeimage.Height), 0, 0, viewbutton.ImageOff.Width, viewbutton.ImageOff.Height, GraphicsUnit.Pixel, ia)
                left += space
            End If
            If nativeeventdevice.recordviewex = 1 Then
                e.Graphics.DrawImage(recordbutton.Image, New Rectangle(left, top, sizeimage.Width, sizeimage.Height), 0, 0, recordbutton.Image.Width, recordbutton.Image.Height, GraphicsUnit.Pixel, ia)
                left += space
            End If
            If nativeeventdevice.recordviewex = -1 Then
                e.Graphics.DrawImage(recordbutton.ImageOff, New Rectangle(left, top, sizeimage.Width, sizeimage.Height), 0, 0, recordbutton.ImageOff.Width, recordbutton.ImageOff.Height, GraphicsUnit.Pixel, ia)
                left += space
            End If
            If nativeeventdevice.ptzaction.active = True Then
                e.Graphics.DrawImage(ptzbutton.Image, New Rectangle(left, top, sizeimage.Width, sizeimage.Height), 0, 0, ptzbutton.Image.Width, ptzbutton.Image.Height, GraphicsUnit.Pixel, ia)
                left += space
            End If
            ' Any active output among the eight draws a single output icon; Exit For stops it from
            ' being drawn more than once.
            For outputindex As Integer = 0 To 7
                If nativeeventdevice.outputactions(outputindex).active = True Then
                    e.Graphics.DrawImage(outputbutton.Image, New Rectangle(left, top, sizeimage.Width, sizeimage.Height), 0, 0, outputbutton.Image.Width, outputbutton.Image.Height, GraphicsUnit.Pixel, ia)
                    left += space
                    Exit For
                End If
            Next
            If nativeeventdevice.mailaction.active = True Then
                e.Graphics.DrawImage(mailbutton.Image, New Rectangle(left, top, sizeimage.Width, sizeimage.Height), 0, 0, mailbutton.Image.Width, mailbutton.Image.Height, GraphicsUnit.Pixel, ia)
                left += space
            End If
            If nativeeventdevice.urlaction.active = True Then
                e.Graphics.DrawImage(scriptbutton.Image, New Rectangle(left, top, sizeimage.Width, sizeimage.Height), 0, 0, scriptbutton.Image.Width, scriptbutton.Image.Height, GraphicsUnit.Pixel, ia)
                left += space
            End If
            If nativeeventdevice.resetaction.active = True Then
                e.Graphics.DrawImage(resetbutton.Image, New Rectangle(left, top, sizeimage.Width, sizeimage.Height), 0, 0, resetbutton.Image.Width, resetbutton.Image.Height, GraphicsUnit.Pixel, ia)
                left += space
            End If
        Next

        ia.Dispose()

    End Sub

    ''' <summary>
    ''' Right-click goes through the same handler; the button's tri-state CheckStatus is copied into
    ''' alarmviewex. At -1, systems at 5.1.4 or later raise ActionNativeLock, whose changed result
    ''' is passed as a literal and not read. Any other state resets lockdata to "0".
    ''' </summary>
    Private Sub viewbutton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles viewbutton.Click, viewbutton.RightClick

        Dim nativeeventdevicekey As String = "s" & Converter.ToString(eventservercontext + 1) & "d" & Converter.ToString(eventdeviceid)

        Dim nativeeventdevice As cNativeEventDevice = nativeeventdevicelist.Item(nativeeventdevicekey)

        nativeeventdevice.alarmviewex = viewbutton.CheckStatus

        If viewbutton.CheckStatus = -1 Then
            If maincontext.systemversion.CompareTo(New PlatformVersion(5, 1, 4)) >= 0 Then
                RaiseEvent ActionNativeLock(nativeeventdevice, False)
            End If
        Else
            nativeeventdevice.lockdata = "0"
        End If

        refreshbasescenario()

        RaiseEvent EventChanged()

    End Sub

    ''' <summary>
    ''' Copies the record button's tri-state into the selected entry and repaints.
    ''' </summary>
    Private Sub recordbutton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles recordbutton.Click, recordbutton.RightClick

        Dim nativeeventdevicekey As String = "s" & Converter.ToString(eventservercontext + 1) & "d" & Converter.ToString(eventdeviceid)

        nativeeventdevicelist.Item(nativeeventdevicekey).recordviewex = recordbutton.CheckStatus

        refreshbasescenario()

        RaiseEvent EventChanged()

    End Sub

    ''' <summary>
    ''' Hands the host this device's presets ordered by id and tours ordered by name. Nothing is
    ''' redrawn or announced unless a handler sets changed to True; with no handler attached it
    ''' stays False.
    ''' </summary>
    Private Sub ptzbutton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ptzbutton.Click

        Dim presetrows() As MainServerDataSet.PRESETSRow = maincontext.servers(eventservercontext).serverdataset.PRESETS.Select("deviceid=" & Converter.ToString(eventdeviceid), "id")

        Dim tourrows() As MainServerDataSet.TOURSRow = maincontext.servers(eventservercontext).serverdataset.TOURS.Select("deviceid=" & Converter.ToString(eventdeviceid), "name")

        Dim nativeeventdevicekey As String = "s" & Converter.ToString(eventservercontext + 1) & "d" & Converter.ToString(eventdeviceid)

        Dim nativeeventdevice As cNativeEventDevice = nativeeventdevicelist.Item(nativeeventdevicekey)

        Dim changed As Boolean

        RaiseEvent ActionNativePTZ(nativeeventdevice, presetrows, tourrows, changed)

        If changed = False Then Exit Sub
        refreshbasescenario()
        RaiseEvent EventChanged()

    End Sub

    ''' <summary>
    ''' Passes the device type's output count so the host can offer only the outputs that exist.
    ''' </summary>
    Private Sub outputbutton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles outputbutton.Click

        Dim devicerows() As MainServerDataSet.DEVICESRow = maincontext.servers(eventservercontext).serverdataset.DEVICES.Select("id=" & Converter.ToString(eventdeviceid))

        Dim cameratype As MainDeviceType = GetDeviceType(maincontext, eventservercontext, eventdeviceid, devicerows(0).devicetypeid)

        Dim nativeeventdevicekey As String = "s" & Converter.ToString(eventservercontext + 1) & "d" & Converter.ToString(eventdeviceid)

        Dim nativeeventdevice As cNativeEventDevice = nativeeventdevicelist.Item(nativeeventdevicekey)

        Dim changed As Boolean

        RaiseEvent ActionNativeOutput(nativeeventdevice, cameratype.outputs, changed)

        If changed = False Then Exit Sub
        refreshbasescenario()
        RaiseEvent EventChanged()

    End Sub

    ''' <summary>
    ''' Same pattern as the PTZ button: redraw and notify only when a handler reports a change.
    ''' </summary>
    Private Sub mailbutton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mailbutton.Click

        Dim nativeeventdevicekey As String = "s" & Converter.ToString(eventservercontext + 1) & "d" & Converter.ToString(eventdeviceid)

        Dim nativeeventdevice As cNativeEventDevice = nativeeventdevicelist.Item(nativeeventdevicekey)

        Dim changed As Boolean

        RaiseEvent ActionNativeMail(nativeeventdevice, changed)

        If changed = False Then Exit Sub
        refreshbasescenario()
        RaiseEvent EventChanged()

    End Sub

    ''' <summary>
    ''' Same pattern for the URL action.
    ''' </summary>
    Private Sub scriptbutton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles scriptbutton.Click

        Dim nativeeventdevicekey As String = "s" & Converter.ToString(eventservercontext + 1) & "d" & Converter.ToString(eventdeviceid)

        Dim nativeeventdevice As cNativeEventDevice = nativeeventdevicelist.Item(nativeeventdevicekey)

        Dim changed As Boolean

        RaiseEvent ActionNativeURL(nativeeventdevice, changed)

        If changed = False Then Exit Sub
        refreshbasescenario()
        RaiseEvent EventChanged()

    End Sub

    ''' <summary>
    ''' Hands the host this device's complex events ordered by name.
    ''' </summary>
    Private Sub resetbutton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles resetbutton.Click

        Dim complexrows() As MainServerDataSet.COMPLEXEVENTRow = maincontext.servers(eventservercontext).serverdataset.COMPLEXEVENT.Select("deviceid=" & Converter.ToString(eventdeviceid), "name")

        Dim nativeeventdevicekey As String = "s" & Converter.ToString(eventservercontext + 1) & "d" & Converter.ToString(eventdeviceid)

        Dim nativeeventdevice As cNativeEventDevice = nativeeventdevicelist.Item(nativeeventdevicekey)

        Dim changed As Boolean

        RaiseEvent ActionNativeReset(nativeeventdevice, complexrows, changed)

        If changed = False Then Exit Sub
        refreshbasescenario()
        RaiseEvent EventChanged()

    End Sub

    ''' <summary>
    ''' Rows are spaced 36 × factor apart below idlabel1; at factor 1.5, index 3 sits at
    ''' idlabel1.Top + 162.
    ''' </summary>
    Private Function gettopforindex(ByVal index As Integer) As Integer

        Return idlabel1.Top + (CInt(36 * telmevia.Skin.monitordpiyfactor) * index)

    End Function

    ''' <summary>
    ''' Copies position and size from the designer label. The text is one-based, so index 3 shows
    ''' "4.". The label is stored in its slot so refreshbasescenario will not create it again.
    ''' </summary>
    Private Function createidlabel(ByVal index As Integer) As Label

        Dim idlabel As New System.Windows.Forms.Label()
        idlabel.Location = New System.Drawing.Point(idlabel1.Left, gettopforindex(index))
        idlabel.Name = "idlabel" & Converter.ToString(index)
        idlabel.Size = idlabel1.Size
        idlabel.TabIndex = index * 5
        idlabel.Text = Converter.ToString(index + 1) & "."
        idlabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        idlabel.Visible = False
        allidlabels(index) = idlabel
        Return idlabel

    End Function

    ''' <summary>
    ''' Copies the left edge, size and starting text from cameralabel1; refreshbasescenario
    ''' overwrites the text.
    ''' </summary>
    Private Function createcameralabel(ByVal index As Integer) As Label

        Dim cameralabel As New System.Windows.Forms.Label()
        cameralabel.Location = New System.Drawing.Point(cameralabel1.Left, gettopforindex(index))
        cameralabel.Name = "cameralabel" & Converter.ToString(index)
        cameralabel.Size = cameralabel1.Size
        cameralabel.TabIndex = (index * 5) + 1
        cameralabel.Text = cameralabel1.Text
        cameralabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        cameralabel.Visible = False
        allcameralabels(index) = cameralabel
        Return cameralabel

    End Function

    ''' <summary>
    ''' Built hidden with empty text and registered in allserverlabels.
    ''' </summary>
    Private Function createserverlabel(ByVal index As Integer) As Label

        Dim serverlabel As New System.Windows.Forms.Label()
        serverlabel.Location = New System.Drawing.Point(serverlabel1.Left, gettopforindex(index))
        serverlabel.Name = "serverlabel" & Converter.ToString(index)
        serverlabel.Size = serverlabel1.Size
        serverlabel.TabIndex = (index * 5) + 3
        serverlabel.Text = ""
        serverlabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        serverlabel.Visible = False
        allserverlabels(index) = serverlabel
        Return serverlabel

    End Function

    ''' <summary>
    ''' Putting the designer labels into slot 0 means createposition only ever runs for indexes from
    ''' 1 upward.
    ''' </summary>
    Private Sub EventManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        allidlabels(0) = idlabel1
        allcameralabels(0) = cameralabel1
        allserverlabels(0) = serverlabel1

        If telmevia.Skin.skinrunmode Then
            cameratext = GetText("fSetupAll", 53)
        End If

    End Sub

    ''' <summary>
    ''' Adds the three new labels of a row to the list panel.
    ''' </summary>
    Private Sub createposition(ByVal index As Integer)

        Me.listpanel.Controls.AddRange(New System.Windows.Forms.Label() {createidlabel(index), createcameralabel(index), createserverlabel(index)})

    End Sub

    ''' <summary>
    ''' The icons are painted rather than placed as child controls, so the panel must repaint on
    ''' scroll to keep them beside their rows.
    ''' </summary>
    Private Sub listpanel_Scroll(ByVal sender As Object, ByVal e As DevExpress.XtraEditors.XtraScrollEventArgs) Handles listpanel.Scroll

        listpanel.Invalidate()

    End Sub

#End Region

#Region "Action Events"

    ''' <summary>
    ''' Handlers get the selected entry to edit in place and must set changed to True for the
    ''' control to redraw and raise EventChanged.
    ''' </summary>
    Public Event ActionNativePTZ(ByVal eventdevice As cNativeEventDevice, ByVal presetrows() As MainServerDataSet.PRESETSRow, ByVal tourrows() As MainServerDataSet.TOURSRow, ByRef changed As Boolean)
    Public Event ActionNativeOutput(ByVal eventdevice As cNativeEventDevice, ByVal outputs As Integer, ByRef changed As Boolean)
    Public Event ActionNativeMail(ByVal eventdevice As cNativeEventDevice, ByRef changed As Boolean)
    Public Event ActionNativeURL(ByVal eventdevice As cNativeEventDevice, ByRef changed As Boolean)
    Public Event ActionNativeReset(ByVal eventdevice As cNativeEventDevice, ByVal complexrows() As MainServerDataSet.COMPLEXEVENTRow, ByRef changed As Boolean)
    Public Event ActionNativeLock(ByVal eventdevice As cNativeEventDevice, ByRef changed As Boolean)

#End Region

End Class
