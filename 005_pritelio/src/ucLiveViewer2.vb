' Shows one camera's media stream from a server and turns user input into PTZ commands. OpenMedia
' checks the server login, the connection profile, cluster membership and the user's camera
' permissions, stores a status code, and picks a renderer and cache mode; openmediacore then
' builds a multicast or unicast receiver and connects it. Receiver callbacks send video through an
' optional live or replay cache to rendervideosamplecore, which stores the newest server timestamp
' and rearms a one-shot sync timer, while audio is raised as an event. The first video sample, and
' six seconds without a rendered frame, each post a UI-thread handler that switches the caption
' bar between in-sync and default colors. CloseMedia or Close must reach closemediacore to release
' caches, handlers and the receiver and to tell the server the stream is closed.
Imports atscommon.commonglobals
Imports atscommon
Imports atscomm
Imports atsobservercommon
Imports atsobservercommon.ats
Imports lanradex
Imports System.Timers

Partial Public Class ucLiveViewer2

#Region "Fields"
    ''' <summary>
    ''' Key passed to ats.GetText for the localized label strings; indexes 1 to 5 are the status
    ''' messages and 6 is the no-video message.
    ''' </summary>
    Private Const LANGUAGECODE As String = "ucLiveViewer"

    ''' <summary>
    ''' Due time in milliseconds for the one-shot livesynctimer; each rendered frame pushes it back,
    ''' so it fires only after 6000 ms pass with no frame.
    ''' </summary>
    Private Const MEDIAINSYNCS As Integer = 6000
    ''' <summary>
    ''' Largest allowed difference between a caller's timestamp and lastservertimestamp for
    ''' RefreshSync to show the in-sync color.
    ''' </summary>
    Private Const MEDIAINSYNC100NS As Long = 60000000L
    ''' <summary>
    ''' Delay given to cReplayMediaCache when the stream number is in the replay range 3 to 9.
    ''' </summary>
    Private Const MEDIAREPLAYDELAY As Integer = 160

    ''' <summary>
    ''' Negative values are failures and 1 means opened; the first video sample sets 2 and
    ''' closemediacore resets it to 0, releasing resources only when it is above 0.
    ''' </summary>
    Private mediastatusproperty As Integer
    ''' <summary>
    ''' Either 0 or 1, written with Interlocked from the receiver thread and the UI thread; 1 once
    ''' video has arrived, back to 0 when the sync timer expires or the media closes.
    ''' </summary>
    Private liveinsyncproperty As Integer

    ''' <summary>
    ''' Both offsets are copied from the device row when media opens and are zeroed on close.
    ''' </summary>
    Private detailoffsetproperty As Integer
    Private recordoffsetproperty As Integer

    ''' <summary>
    ''' When True, the caption bar color is set only by RefreshSync, and the sync handlers leave it
    ''' alone.
    ''' </summary>
    Private recordmode As Boolean

    ''' <summary>
    ''' Caption that Close restores once the stream is gone.
    ''' </summary>
    Private defaultcaption As String = ""

    ''' <summary>
    ''' Index into ats.servers and ats.commanders; set to -1 when no usable server was found.
    ''' </summary>
    Private servercontext As Short
    ''' <summary>
    ''' Holds the device id plus 200 for cluster operation; this adjusted value goes into the server
    ''' commands and the caption.
    ''' </summary>
    Private deviceid As Short
    ''' <summary>
    ''' Streams 0 to 2 are opened through the server "media open" command, 3 to 9 use the replay
    ''' cache, and convertstreamtogroup maps every stream to a receiver group.
    ''' </summary>
    Private stream As Integer
    Private framerate As Integer
    Private localendpoint As System.Net.IPEndPoint
    Private remoteendpoint As System.Net.IPEndPoint
    Private receiving As Boolean
    ''' <summary>
    ''' Long.MaxValue marks a unicast connection still waiting for its id, negative values are
    ''' multicast ids, and closemediacore resets it to 0.
    ''' </summary>
    Private connectionid As Int64
    ''' <summary>
    ''' Set just before Connect so that connectionhandler acts only on the first callback of each
    ''' connect.
    ''' </summary>
    Private connecting As Boolean

    Private mediareceiver As pelbera.cMediaReceiver
    ''' <summary>
    ''' Audio samples are raised through AudioSample only while this is True.
    ''' </summary>
    Private playaudioflag As Boolean

    ''' <summary>
    ''' 0 means no cache, 1 a live cache delayed by the stream's buffer value, and 2 a replay cache;
    ''' openmediacore reads it.
    ''' </summary>
    Private mediacacheused As Integer
    Private mediacachedelay As Integer
    Private livemediacache As pelbera.cLiveMediaCache
    Private replaymediacache As pelbera.cReplayMediaCache

    ''' <summary>
    ''' While False, the mouse, wheel and key handlers raise no PTZ events.
    ''' </summary>
    Private ptzactive As Boolean
    ''' <summary>
    ''' True between a left-button press with PTZ active and the matching release or mouse leave.
    ''' </summary>
    Private ptzmouseflag As Boolean
    ''' <summary>
    ''' The last pan, tilt and zoom values raised, so that mouse moves raise an event only on a
    ''' change.
    ''' </summary>
    Private ptzpanvalue As Integer
    Private ptztiltvalue As Integer
    Private ptzzoomvalue As Integer
    Private ptzkeyflag As Boolean
    ''' <summary>
    ''' One-shot timer that ends a wheel zoom pulse; Open creates it and Close disposes of it.
    ''' </summary>
    Private zoomtimer As System.Timers.Timer

    ''' <summary>
    ''' Thread-pool timer whose expiry means the live stream is out of sync.
    ''' </summary>
    Private livesynctimer As System.Threading.Timer
    ''' <summary>
    ''' Starts signaled and is used as a lock: WaitOne takes it and Set releases it, so rearming the
    ''' timer and the timer callback never interleave.
    ''' </summary>
    Private livesynctimerhandle As New System.Threading.AutoResetEvent(True)
    ''' <summary>
    ''' A 64-bit value written on the render path and read by RefreshSync, so both sides use
    ''' Interlocked.
    ''' </summary>
    Private lastservertimestamp As Long

    ''' <summary>
    ''' Filled on the first call to getvideonomessagetext and reused after that.
    ''' </summary>
    Private videonomessagetext As String
#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()

        ' A due time and period of -1 create the timer stopped; the first rendered frame starts
        ' it.
        Me.livesynctimer = New System.Threading.Timer(AddressOf Me.livesynctimercallback, Nothing, -1, -1)
    End Sub
#End Region

#Region "Public Events"
    Public Event PTZPanTilt(ByVal panvalue As Integer, ByVal tiltvalue As Integer, ByVal source As Integer)
    Public Event PTZZoom(ByVal zoomvalue As Integer, ByVal source As Integer)
    Public Event Connected(ByVal sender As Object, ByVal servercontext As Short, ByVal deviceid As Short, ByVal connectionid As Long)
    Public Event Reconnect(ByVal sender As Object)
    Public Event AudioSample(ByVal sampledata() As Byte, ByVal samplesize As Integer)
#End Region

#Region "Public Properties"

    Public ReadOnly Property MediaStatus() As Integer
        Get
            ' 1 Otevreno, ale na live se stream nedostal
            ' 2 Otevreno a prijima - normal
            ' -1 Není login
            ' -2 Není konekt
            ' -3 Nemá povolení
            ' -4 Zamknuto jinym klientem
            MediaStatus = mediastatusproperty
        End Get
    End Property

    Public ReadOnly Property MediaStatusEx() As Integer
        Get
            Dim status As Integer = mediastatusproperty
            ' A status of 1 counts as receiving (2) once the base viewer reports video visible.
            If status = 1 And Me.videovisible = True Then status = 2
            Return status
        End Get
    End Property

    Public ReadOnly Property LiveInSync() As Boolean
        Get
            ' Only the value 1 counts as in sync.
            LiveInSync = (liveinsyncproperty = 1)
        End Get
    End Property

    Public ReadOnly Property DetailOffset() As Integer
        Get
            Return detailoffsetproperty
        End Get
    End Property

    Public ReadOnly Property RecordOffset() As Integer
        Get
            Return recordoffsetproperty
        End Get
    End Property

#End Region

#Region "Public Procedures"
    Public Sub SetRecordMode(ByVal mode As Boolean)
        recordmode = mode
        ' Cancels any pending expiry so the new mode starts clean; the next rendered frame rearms
        ' the timer.
        Me.livesynctimer.Change(-1, -1)
    End Sub

    Public Sub ActivatePTZ(ByVal active As Boolean)
        Me.ptzactive = active
        ' Digital zooming is turned off while PTZ is active and back on when it is deactivated.
        Me.SetVideoStyle(ucBaseViewer.VideoStyles.VIDEODIGITALZOOMING, Not active)
    End Sub

    Public Function IsPTZActive() As Boolean
        Return Me.ptzactive
    End Function

    Public Sub SetDefaultCaptionText(ByVal caption As String)
        Me.defaultcaption = caption
        Me.SetCaptionText(caption)
    End Sub

    Public Overrides Sub Open()
        MyBase.Open()
        ' Each Open creates a new zoom timer, which Close later detaches and disposes of.
        Me.attachzoomtimer()
    End Sub

    ''' <summary>
    ''' Sets the fields, checks access in order (server and profile, cluster entry, online,
    ''' permitted device row, live lock) and stores the result in mediastatusproperty; only status 1
    ''' goes on to pick a renderer and cache and to call openmediacore.
    ''' </summary>
    Public Sub OpenMedia(ByVal baseservercontext As Short, ByVal clusterservercontext As Short, ByVal deviceid As Short, ByVal stream As Integer, Optional ByVal framerate As Integer = -1, Optional ByVal forcerenderer As Integer = -1)

        Dim clusteroperation As Boolean

        'nastaveni promennych
        clusteroperation = clusterservercontext > -1
        ' IIf evaluates both arguments and returns Object, which is converted back to Short here.
        Me.servercontext = IIf(clusteroperation, clusterservercontext, baseservercontext)
        ' For example, device 7 under a cluster becomes 207, while the dataset queries below still
        ' use the unadjusted parameter 7.
        Me.deviceid = IIf(clusteroperation, deviceid + 200, deviceid)
        Me.stream = stream
        Me.framerate = framerate


        Dim restrictionstring As String
        Dim devicesrowcollection() As atscommon.cServerDataSet.DEVICESRow
        Dim streamrows() As atscommon.cServerDataSet.STREAMSRow
        Dim haveaccess As Boolean = True

        devicesrowcollection = Nothing
        streamrows = Nothing

        ' protoze tady se ted chovame, jako kdyz je vsetko ok, tak muzu rovnou nastavit caption - jinak by to ani neslo
        Dim caption As String

        'Kontrola servercontextu....
        If Me.servercontext < 0 OrElse ats.servers(Me.servercontext) Is Nothing Then
            ' A missing server entry or a negative context both fall to status -1.
            Me.servercontext = -1
        Else
            ' A server whose profile is "NO" is treated the same as having no login.
            If ats.servers(Me.servercontext).profile = "NO" Then Me.servercontext = -1
        End If

        ' Cluster data is keyed by the base context plus 1, so base context 0 looks up key 1.
        If clusteroperation = True And ats.clusterinfo.ContainsKey(baseservercontext + 1) = False Then
            Me.servercontext = -1
        End If

        'Otevreni media
        If Me.servercontext < 0 Then
            'neni login na baseservers(...)
            Me.mediastatusproperty = -1

        ElseIf ats.servers(Me.servercontext).online = True Then
            'Restrikce podle uzivatelskych prav na kameru - vybereme udaje z dtb
            If stream <= 2 Then
                ' Streams up to 2 need only the OPEN permission; higher streams also need REPLAY.
                restrictionstring = ats.GetRestrictionString(clusteroperation, baseservercontext, ats.CameraPermissions.OPEN)
            Else
                restrictionstring = ats.GetRestrictionString(clusteroperation, baseservercontext, ats.CameraPermissions.OPEN, ats.CameraPermissions.REPLAY)
            End If

            If clusteroperation = False Then
                If restrictionstring = "ALL" Then
                    ' "ALL" means no restriction, so rows are filtered by device id alone.
                    devicesrowcollection = CType(ats.servers(baseservercontext).serverdataset.DEVICES.Select("id=" & cConvert.ToString(deviceid)), atscommon.cServerDataSet.DEVICESRow())
                    streamrows = CType(ats.servers(baseservercontext).serverdataset.STREAMS.Select("deviceid=" & cConvert.ToString(deviceid)), atscommon.cServerDataSet.STREAMSRow())
                Else
                    ' Any other restriction string becomes an IN list; for device 5 with
                    ' restriction "3,5", the filter is "id=5 AND id IN (3,5)", which finds the row
                    ' only if 5 is listed.
                    devicesrowcollection = CType(ats.servers(baseservercontext).serverdataset.DEVICES.Select("id=" & cConvert.ToString(deviceid) & " AND id IN (" & restrictionstring & ")"), atscommon.cServerDataSet.DEVICESRow())
                    streamrows = CType(ats.servers(baseservercontext).serverdataset.STREAMS.Select("deviceid=" & cConvert.ToString(deviceid) & " AND deviceid IN (" & restrictionstring & ")"), atscommon.cServerDataSet.STREAMSRow())
                End If
            Else
                If restrictionstring = "ALL" Then
                    devicesrowcollection = CType(ats.clusterinfo.Item(baseservercontext + 1).dataset.DEVICES.Select("id=" & cConvert.ToString(deviceid)), atscommon.cServerDataSet.DEVICESRow())
                    streamrows = CType(ats.clusterinfo.Item(baseservercontext + 1).dataset.STREAMS.Select("deviceid=" & cConvert.ToString(deviceid)), atscommon.cServerDataSet.STREAMSRow())
                Else
                    devicesrowcollection = CType(ats.clusterinfo.Item(baseservercontext + 1).dataset.DEVICES.Select("id=" & cConvert.ToString(deviceid) & " AND id IN (" & restrictionstring & ")"), atscommon.cServerDataSet.DEVICESRow())
                    streamrows = CType(ats.clusterinfo.Item(baseservercontext + 1).dataset.STREAMS.Select("deviceid=" & cConvert.ToString(deviceid) & " AND deviceid IN (" & restrictionstring & ")"), atscommon.cServerDataSet.STREAMSRow())
                End If
            End If
            ' UBound returns -1 for an empty result, meaning the device is absent or not
            ' permitted, which gives status -3.
            If UBound(devicesrowcollection) = -1 Then
                'Neni pretopovane...
                Me.mediastatusproperty = -3

            Else
                If clusteroperation = False Then
                    ' Live locks are checked only for non-cluster servers; a locked device gives
                    ' -4, but the caption below is still set.
                    If ats.servers(Me.servercontext).livelocks.Contains(deviceid) Then
                        Me.mediastatusproperty = -4
                        haveaccess = False
                    End If
                End If

                If haveaccess Then
                    Me.mediastatusproperty = 1
                End If

                'a ted nastavime originalni caption
                caption = CType(Me.deviceid, String) & "|" & devicesrowcollection(0).name & " (" & ats.servers(Me.servercontext).name & ")"
                Me.SetCaptionText(caption)

            End If
        Else
            Me.mediastatusproperty = -2
        End If

        'nastaveni textu nema prace
        If Me.videovisible = False Then
            Dim index As Integer
            Select Case Me.mediastatusproperty
                Case -4
                    index = 5
                Case -3
                    index = 3
                Case -2
                    index = 2
                Case -1
                    index = 1
                Case 1
                    index = 4
            End Select
            Me.Label1.Text = ats.GetText(LANGUAGECODE, index)
            Me.Label1.Visible = True
        End If

        'realne otevreni media
        If Me.mediastatusproperty = 1 Then

            'vybereme renderer - audio musi byt virtualni
            Dim newrenderer As Integer
            ' Streams 0 and 1 use renderer 0 unless the requested framerate is 0, or, with
            ' automatic framerate, the stream row's configured framerate is 0; in those cases
            ' renderer 1 is used. For example, stream 1 with framerate -1 and secondaryframerate 0
            ' gives 1, forcerenderer overrides this choice, and streams of 2 or higher always use
            ' 1.
            If stream < 2 Then 'RFR
                If forcerenderer = -1 Then
                    'zjistime co je vracene z dtb
                    newrenderer = 0 'default
                    If framerate = -1 Then
                        'je reseno automaticky
                        If UBound(streamrows) > -1 Then
                            If stream = 0 And streamrows(0).primaryframerate = 0 Then newrenderer = 1
                            If stream = 1 And streamrows(0).secondaryframerate = 0 Then newrenderer = 1
                        End If
                    Else
                        'je rucne - virtualni
                        If framerate = 0 Then newrenderer = 1
                    End If

                Else
                    'byl nastaven forcerenderer
                    newrenderer = forcerenderer
                End If
            Else
                'audio , replay
                newrenderer = 1
            End If
            Me.SetVideoRenderer(newrenderer)

            Me.mediacacheused = 0
            ' The live cache is used only with renderer 1 on stream 0 or 1 when the stream row has
            ' a positive buffer, which becomes the cache delay.
            If stream < 2 AndAlso newrenderer = 1 AndAlso UBound(streamrows) > -1 AndAlso streamrows(0).buffer > 0 Then
                Me.mediacacheused = 1
                Me.mediacachedelay = streamrows(0).buffer
            End If

            ' replay medja cache
            If stream > 2 And stream < 10 Then
                Me.mediacacheused = 2
                Me.mediacachedelay = MEDIAREPLAYDELAY
            End If

            'otevreni noveho streamu
            Me.openmediacore()

            'doplnkove informace
            Me.detailoffsetproperty = devicesrowcollection(0).detailoffset
            Me.recordoffsetproperty = devicesrowcollection(0).recordoffset
        End If

    End Sub

    ''' <summary>
    ''' Runs the same checks as OpenMedia but keeps the server context in a local variable and
    ''' changes no fields, returning the code that OpenMedia would store (-1, -2, -3, -4 or 1).
    ''' </summary>
    Public Function TryOpenMedia(ByVal baseservercontext As Short, ByVal clusterservercontext As Short, ByVal deviceid As Short, ByVal stream As Integer) As Integer

        Dim restrictionstring As String
        Dim devicesrowcollection() As atscommon.cServerDataSet.DEVICESRow


        'nastaveni promennych
        Dim clusteroperation As Boolean = clusterservercontext > -1
        Dim servercontext As Short = IIf(clusteroperation, clusterservercontext, baseservercontext)

        'Kontrola servercontextu....
        If servercontext < 0 OrElse ats.servers(servercontext) Is Nothing Then servercontext = -1
        ' A nested single-line If: the profile is read only when the context is still valid.
        If servercontext >= 0 Then If ats.servers(servercontext).profile = "NO" Then servercontext = -1

        If clusteroperation = True And ats.clusterinfo.ContainsKey(baseservercontext + 1) = False Then
            servercontext = -1
        End If

        'Otevreni media
        If servercontext < 0 Then
            'neni login na baseservers(...)
            Return -1

        ElseIf ats.servers(servercontext).online = True Then
            'Restrikce podle uzivatelskych prav na kameru - vybereme udaje z dtb
            If stream <= 2 Then
                restrictionstring = ats.GetRestrictionString(clusteroperation, baseservercontext, ats.CameraPermissions.OPEN)
            Else
                restrictionstring = ats.GetRestrictionString(clusteroperation, baseservercontext, ats.CameraPermissions.OPEN, ats.CameraPermissions.REPLAY)
            End If

            If clusteroperation = False Then
                If restrictionstring = "ALL" Then
                    devicesrowcollection = CType(ats.servers(baseservercontext).serverdataset.DEVICES.Select("id=" & cConvert.ToString(deviceid)), atscommon.cServerDataSet.DEVICESRow())
                Else
                    devicesrowcollection = CType(ats.servers(baseservercontext).serverdataset.DEVICES.Select("id=" & cConvert.ToString(deviceid) & " AND id IN (" & restrictionstring & ")"), atscommon.cServerDataSet.DEVICESRow())
                End If
            Else
                If restrictionstring = "ALL" Then
                    devicesrowcollection = CType(ats.clusterinfo.Item(baseservercontext + 1).dataset.DEVICES.Select("id=" & cConvert.ToString(deviceid)), atscommon.cServerDataSet.DEVICESRow())

                Else
                    devicesrowcollection = CType(ats.clusterinfo.Item(baseservercontext + 1).dataset.DEVICES.Select("id=" & cConvert.ToString(deviceid) & " AND id IN (" & restrictionstring & ")"), atscommon.cServerDataSet.DEVICESRow())

                End If
            End If
            If UBound(devicesrowcollection) = -1 Then
                'Neni pretopovane...
                Return -3

            Else
                If clusteroperation = False Then
                    If ats.servers(servercontext).livelocks.Contains(deviceid) Then
                        Return -4
                    End If
                End If

                Return 1

            End If
        Else
            Return -2
        End If

    End Function

    ''' <summary>
    ''' Clears both caption bars, the decrypt flag and every base drawing, then releases the stream;
    ''' unlike Close, it keeps the zoom timer and the base viewer open.
    ''' </summary>
    Public Sub CloseMedia()
        'odstraneni vizualnich informaci
        Me.SetCaptionBarTop1(Drawing.Color.Empty)
        Me.SetCaptionBarTop2(Drawing.Color.Empty)
        Me.decryptflag = False
        MyBase.DrawRemoveAll()

        'zavreni media core
        Me.closemediacore()
    End Sub

    Public Overrides Sub Close()

        'zastaveni media core
        Me.closemediacore()

        'odpojime od ptz casovace
        Me.detachzoomtimer()

        'zavreni viewer
        MyBase.Close()

        ' The caption is restored after the base viewer closes, so the control shows its default
        ' text again.
        Me.SetCaptionText(Me.defaultcaption)
    End Sub

    Public Sub PlayAudio()
        Me.playaudioflag = True

    End Sub


    Public Sub MuteAudio()
        Me.playaudioflag = False
    End Sub

    Public Sub RefreshSync(ByVal timestamp As Long)
        ' Works only in record mode, and a timestamp of 0 is treated as no value.
        If Me.recordmode = False Then Exit Sub

        If timestamp = 0 Then Exit Sub

        'nastavujeme sync
        If Math.Abs(timestamp - System.Threading.Interlocked.Read(Me.lastservertimestamp)) <= ucLiveViewer2.MEDIAINSYNC100NS Then
            SetCaptionBarTop1(atsobservercommon.ats.barcolorsinsync)
        Else
            SetCaptionBarTop1(atsobservercommon.ats.barcolorsdefault)
        End If
    End Sub

    Public Sub SetMediaDirection(ByVal direction As Integer, ByVal pause As Boolean)
        ' Direction and speed have an effect only while a replay cache exists, that is, with a
        ' replay stream 3 to 9 open.
        If Not Me.replaymediacache Is Nothing Then replaymediacache.SetDirection(direction, pause)
    End Sub

    Public Sub SetMediaSpeed(ByVal numerator As Integer, ByVal denominator As Integer)
        If Not Me.replaymediacache Is Nothing Then replaymediacache.SetSpeed(numerator, denominator)
    End Sub

#End Region

#Region "Private Procedures - overrides BaseViewer"

    ''' <summary>
    ''' The base viewer gets the event first and, if it handles it, PTZ ignores it; otherwise a
    ''' press with PTZ active starts a drag, and the move handler sends the first pan and tilt from
    ''' the press point.
    ''' </summary>
    Protected Overrides Function mouseleftdownhandler(ByVal source As Integer, ByVal x As Integer, ByVal y As Integer) As Boolean
        If MyBase.mouseleftdownhandler(source, x, y) Then Return True

        If Me.ptzactive Then
            Me.ptzmouseflag = True
        End If
        Me.mousemovehandler(source, x, y)

    End Function

    Protected Overrides Function mousemovehandler(ByVal source As Integer, ByVal x As Integer, ByVal y As Integer) As Boolean
        If MyBase.mousemovehandler(source, x, y) Then Return True

        ' Events are raised only when the computed pan or tilt value changes, so small moves that
        ' give the same values send nothing.
        If Me.ptzmouseflag Then
            'nejdriv spocitame interval hodnoty
            Dim panvalue As Integer = getintervalvaluex(x)
            Dim tiltvalue As Integer = getintervalvaluey(y)

            If panvalue <> Me.ptzpanvalue Or tiltvalue <> Me.ptztiltvalue Then
                'uloz ho
                Me.ptzpanvalue = panvalue
                Me.ptztiltvalue = tiltvalue

                'rozsirime udalost
                RaiseEvent PTZPanTilt(panvalue, tiltvalue, 1) ' mouse
            End If
        End If
    End Function

    Protected Overrides Function mousewheelhandler(ByVal source As Integer, ByVal wdelta As Short) As Boolean
        If MyBase.mousewheelhandler(source, wdelta) Then Return True

        ' A wheel step sends a fixed zoom of +20 or -20, and the one-shot timer later sends 0; for
        ' example, wdelta 120 gives an interval of 360 ms.
        If Me.ptzactive And wdelta <> 0 Then
            If wdelta > 0 Then
                'zoom plus
                Me.ptzzoomvalue = 20
                RaiseEvent PTZZoom(20, 1) ' mouse
            Else
                'zoom minus
                Me.ptzzoomvalue = -20
                RaiseEvent PTZZoom(-20, 1) ' mouse
            End If

            'casovac
            If Not Me.zoomtimer Is Nothing Then
                ' wdelta is not 0 here, so the interval is positive; before Open creates the
                ' timer, nothing sends the zoom stop.
                Me.zoomtimer.Interval = Math.Abs(wdelta * 3)
                Me.zoomtimer.Enabled = True
            End If
        End If
    End Function

    Protected Overrides Function mouseleftuphandler(ByVal source As Integer) As Boolean
        If MyBase.mouseleftuphandler(source) Then Return True

        ' A release or mouse leave during a drag resets the stored values and sends a 0,0 stop.
        If Me.ptzactive And Me.ptzmouseflag Then
            Me.ptzmouseflag = False
            Me.ptzpanvalue = 0
            Me.ptztiltvalue = 0
            RaiseEvent PTZPanTilt(0, 0, 1) ' mouse
        End If
    End Function

    Protected Overrides Function mouseleavehandler(ByVal source As Integer) As Boolean
        If MyBase.mouseleavehandler(source) Then Return True

        If Me.ptzactive And Me.ptzmouseflag Then
            Me.ptzmouseflag = False
            Me.ptzpanvalue = 0
            Me.ptztiltvalue = 0
            RaiseEvent PTZPanTilt(0, 0, 1) ' mouse
        End If
    End Function

    ''' <summary>
    ''' With PTZ active, numpad digits 1 to 4 and 6 to 9 map to pan and tilt steps of 10, and numpad
    ''' add and subtract map to zoom; each key-down, auto-repeat included, raises the event again.
    ''' </summary>
    Protected Overrides Function keydownhandler(ByVal source As Integer, ByVal keycode As Integer) As Boolean
        If MyBase.keydownhandler(source, keycode) Then Return True

        If Me.ptzactive Then
            Dim movevalue As Integer = 10
            Select Case keycode
                Case 103 ' numpad 7
                    Me.ptzpanvalue = -movevalue
                    Me.ptztiltvalue = movevalue
                    RaiseEvent PTZPanTilt(-movevalue, movevalue, 3) ' key
                Case 104 ' numpad 8
                    Me.ptzpanvalue = 0
                    Me.ptztiltvalue = movevalue
                    RaiseEvent PTZPanTilt(0, movevalue, 3) ' key
                Case 105 ' numpad 9
                    Me.ptzpanvalue = movevalue
                    Me.ptztiltvalue = movevalue
                    RaiseEvent PTZPanTilt(movevalue, movevalue, 3) ' key
                Case 102 ' numpad 6
                    Me.ptzpanvalue = movevalue
                    Me.ptztiltvalue = 0
                    RaiseEvent PTZPanTilt(movevalue, 0, 3) ' key
                Case 99 ' numpad 3
                    Me.ptzpanvalue = movevalue
                    Me.ptztiltvalue = -movevalue
                    RaiseEvent PTZPanTilt(movevalue, -movevalue, 3) ' key
                Case 98 ' numpad 2
                    Me.ptzpanvalue = 0
                    Me.ptztiltvalue = -movevalue
                    RaiseEvent PTZPanTilt(0, -movevalue, 3) ' key
                Case 97 ' numpad 1
                    Me.ptzpanvalue = -movevalue
                    Me.ptztiltvalue = -movevalue
                    RaiseEvent PTZPanTilt((0 - movevalue), (0 - movevalue), 3) ' key
                Case 100 ' numpad 4
                    Me.ptzpanvalue = -movevalue
                    Me.ptztiltvalue = 0
                    RaiseEvent PTZPanTilt(-movevalue, 0, 3) ' key
                Case 109 ' subtract
                    Me.ptzzoomvalue = -movevalue
                    RaiseEvent PTZZoom(-movevalue, 3) ' key
                Case 107 ' add
                    Me.ptzzoomvalue = movevalue
                    RaiseEvent PTZZoom(movevalue, 3) ' key
            End Select
            ' Set for every key while PTZ is active, including keys that are not mapped.
            Me.ptzkeyflag = True

        End If
    End Function

    ''' <summary>
    ''' Releasing any direction key stops both axes, and releasing add or subtract stops zoom.
    ''' </summary>
    Protected Overrides Function keyuphandler(ByVal source As Integer, ByVal keycode As Integer) As Boolean
        If MyBase.keyuphandler(source, keycode) Then Return True

        If Me.ptzactive Then
            Select Case keycode
                Case 97, 98, 99, 100, 102, 103, 104, 105
                    Me.ptzpanvalue = 0
                    Me.ptztiltvalue = 0
                    RaiseEvent PTZPanTilt(0, 0, 3) 'key
                Case 107, 109
                    Me.ptzzoomvalue = 0
                    RaiseEvent PTZZoom(0, 3) 'key
            End Select
            Me.ptzkeyflag = False

        End If
    End Function

#End Region

#Region "Private procedures - core"

    ''' <summary>
    ''' Builds the receiver for the server's profile: LOCAL uses UDP multicast on an address and
    ''' port derived from the server, device and stream, DEFAULT uses TCP to the LAN address on the
    ''' system server port, and REMOTE uses TCP to the WAN address on the server's WAN port.
    ''' </summary>
    Private Sub openmediacore()
        Dim ipaddress As String
        Dim addresses() As String

        Dim portoffset As Integer

        'zjistime profil pripojeni
        Dim connectionprofile As String

        connectionprofile = ats.servers(Me.servercontext).profile

        If Me.stream > 2 Then
            ' Streams above 2 cannot use LOCAL multicast and fall back to the DEFAULT unicast
            ' connection.
            If connectionprofile = "LOCAL" Then connectionprofile = "DEFAULT"
        End If

        'zjistime adresu media a jestli jde o multicast
        Select Case connectionprofile
            Case "LOCAL" 'multicast
                addresses = cCommon.GetMulticastAddressesIPv4(Me.servercontext + 1, Me.deviceid)
                ' The multicast address list is indexed by stream, which here is at most 2 because
                ' of the fallback above.
                ipaddress = addresses(Me.stream)
                portoffset = ats.atssystem.multicastmediaportex + cCommon.GetMulticastPortOffset(Me.deviceid, Me.stream)

                'cislo portu na multicastu
                Me.localendpoint = New System.Net.IPEndPoint(System.Net.IPAddress.Any, portoffset)
                Me.remoteendpoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(ipaddress), portoffset)

                'vytvoreni multicastoveho prijimace
                Me.mediareceiver = ats.netmanager.CreateUDPReceiver(Me.localendpoint, Me.remoteendpoint)

            Case "DEFAULT" 'unicast datovy port
                ipaddress = ats.servers(Me.servercontext).lanaddress

                'cislo portu na serveru - bez offsetu
                Me.localendpoint = New System.Net.IPEndPoint(System.Net.IPAddress.Any, ats.atssystem.serverport)
                Me.remoteendpoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(ipaddress), ats.atssystem.serverport)

                'vytvoreni unicastoveho prijimace
                Me.mediareceiver = ats.netmanager.CreateTCPReceiver(Me.localendpoint, Me.remoteendpoint)

            Case "REMOTE" 'unicast datovy port
                ipaddress = ats.servers(Me.servercontext).wanaddress2

                'cislo portu na serveru - bez offsetu
                Me.localendpoint = New System.Net.IPEndPoint(System.Net.IPAddress.Any, ats.servers(Me.servercontext).wanport)
                Me.remoteendpoint = New System.Net.IPEndPoint(System.Net.IPAddress.Parse(ipaddress), ats.servers(Me.servercontext).wanport)

                'vytvoreni unicastoveho prijimace
                Me.mediareceiver = ats.netmanager.CreateTCPReceiver(Me.localendpoint, Me.remoteendpoint)
        End Select


        'Prijmatko zaregistrujeme
        Me.mediareceiver.RegisterEventHandlers(AddressOf Me.connectionhandler, AddressOf Me.mediareceiversamplehandler, AddressOf Me.statushandler, Nothing)

        'medja cache - dependent on medja type
        Select Case mediacacheused
            Case 0 ' no medja cache
            Case 1 ' live medja cache
                ' Both caches are driven by ats.timer and hand delayed samples back through
                ' RenderSample to mediacachesamplehandler.
                Me.livemediacache = New pelbera.cLiveMediaCache(Me.mediacachedelay, ats.timer)
                AddHandler Me.livemediacache.RenderSample, AddressOf Me.mediacachesamplehandler
            Case 2
                Me.replaymediacache = New pelbera.cReplayMediaCache(Me.mediacachedelay, ats.timer)
                AddHandler Me.replaymediacache.RenderSample, AddressOf Me.mediacachesamplehandler
        End Select

        'connectionid nastavime, pokud jde o unicast
        If connectionprofile = "DEFAULT" Or connectionprofile = "REMOTE" Then Me.connectionid = Long.MaxValue


        'Spusteni prijimace, pokud neni pripojeny ani se nepripojuje
        If Me.mediareceiver.Connected = False And Me.mediareceiver.Connecting = False Then

            'prijmatko zapneme
            Me.connecting = True
            Me.mediareceiver.Connect(Me.convertstreamtogroup(Me.stream))

        End If

    End Sub

    ''' <summary>
    ''' An id of 0 (multicast) gets a unique negative id from the shared counter; for example, a
    ''' counter at 4 gives -5. A non-zero id from the receiver is used as is.
    ''' </summary>
    Private Sub connectionhandler(ByVal id As Long, ByVal userdata As Object)
        Dim args(7) As String

        If Me.connecting = False Then Exit Sub
        Me.connecting = False

        'nastaveni idcka
        If id = 0 Then
            Me.connectionid = -(System.Threading.Interlocked.Increment(multicastconnectionid))
        Else
            Me.connectionid = id
        End If

        ' Live and record streams ask the server to start sending with an eight-part "media open"
        ' command; replay streams instead raise Connected so the owner opens them.
        If Me.stream <= 2 Then
            'otevreni pro live a record
            args(0) = "media"
            args(1) = "open"
            args(2) = cConvert.ToString(ats.admin.userid)
            args(3) = cConvert.ToString(ats.admin.userinternalid)
            args(4) = cConvert.ToString(Me.deviceid)
            args(5) = cConvert.ToString(Me.connectionid)
            args(6) = cConvert.ToString(Me.stream)
            args(7) = cConvert.ToString(Me.framerate)

            ' vysledok caka v data response
            ats.commanders(Me.servercontext).SendCommand(args, 0, False, 0, False)

        Else
            'replay se otevira jinak - tady udalost
            RaiseEvent Connected(Me, Me.servercontext, Me.deviceid, Me.connectionid)
        End If

    End Sub

    ''' <summary>
    ''' The first video sample moves the status to 2, and while not in sync, a video sample posts
    ''' liveinsynchandler to the UI thread and sets the flag to 1.
    ''' </summary>
    Private Sub mediareceiversamplehandler(ByVal sample As cSample, ByVal userdata As Object)
        If Me.receiving = False Then
            If sample.mediatype = atscommon.cCommon.atsmedia.VIDEO Then
                Me.receiving = True
                Me.mediastatusproperty = 2
            End If
        End If

        'zjistime, jestli mame pustit review
        If Me.liveinsyncproperty = 0 Then
            If sample.mediatype = atscommon.cCommon.atsmedia.VIDEO Then
                Me.BeginInvoke(New MethodInvoker(AddressOf Me.liveinsynchandler))
                System.Threading.Interlocked.Exchange(Me.liveinsyncproperty, 1)
            End If
        End If

        ' muzu playnout audio
        If sample.mediatype = atscommon.cCommon.atsmedia.AUDIO Then
            If Me.playaudioflag = True Then
                RaiseEvent AudioSample(sample.samplebuffer, sample.specialdatasize)
            End If
        ElseIf sample.mediatype = atscommon.cCommon.atsmedia.VIDEO Then
            ' Video goes to the live cache first, then the replay cache, and is rendered directly
            ' only when neither exists.
            If Not Me.livemediacache Is Nothing Then
                Me.livemediacache.InsertSample(sample)

            ElseIf Not Me.replaymediacache Is Nothing Then
                Me.replaymediacache.InsertSample(sample)

            Else
                Me.rendervideosamplecore(sample.samplebuffer, sample.specialdatasize, userdata)
            End If

        End If


    End Sub

    Private Sub mediacachesamplehandler(ByVal sample As cSample)
        Me.rendervideosamplecore(sample.samplebuffer, sample.specialdatasize, Nothing)
    End Sub

    Private Sub rendervideosamplecore(ByVal data() As Byte, ByVal size As Integer, ByVal userdata As Object)
        'zjistime cas videa
        System.Threading.Interlocked.Exchange(Me.lastservertimestamp, BitConverter.ToInt64(data, 6))

        'restartujeme synchronizacni casovac
        Me.livesynctimerhandle.WaitOne()

        If Not Me.livesynctimer Is Nothing Then
            Me.livesynctimer.Change(MEDIAINSYNCS, -1)
        End If

        Me.livesynctimerhandle.Set()

        'vykreslime sample
        Me.RenderSample(data, size)

    End Sub

    ''' <summary>
    ''' Runs on the UI thread because the zoom timer's SynchronizingObject is the control, and it
    ''' ends the wheel zoom pulse with a 0 zoom.
    ''' </summary>
    Private Sub zoomtimerelapsedhandler(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Me.ptzzoomvalue = 0
        RaiseEvent PTZZoom(0, 1) ' mouse
    End Sub

    ''' <summary>
    ''' The sync timer, the reconnect timer and the status label are always reset; the receiver,
    ''' caches and server session are released only when the status is above 0, because failed opens
    ''' created none of them.
    ''' </summary>
    Private Sub closemediacore()
        Dim args(6) As String

        'Zastavime casovac, jestli bezi
        Me.livesynctimer.Change(-1, -1)

        'Zrusime pripadne casovane znovupripojeni
        Me.reconnecttimer.Enabled = False

        'Schovame text "bez prace"
        Me.Label1.Visible = False

        'Odregistrovani prijimatka a odpojeni od media receiveru
        If Me.mediastatusproperty > 0 Then

            'uvolnime media cache
            If Not Me.livemediacache Is Nothing Then
                Me.livemediacache.Close()

            ElseIf Not Me.replaymediacache Is Nothing Then
                Me.replaymediacache.Close()

            End If

            Me.mediareceiver.UnregisterEventHandlers(AddressOf Me.connectionhandler, AddressOf Me.mediareceiversamplehandler, AddressOf Me.statushandler)
            Me.mediastatusproperty = 0

            Me.livemediacache = Nothing
            Me.replaymediacache = Nothing

            'uvolnime knihovnu
            Me.livesynctimer.Change(-1, -1)
            Me.mediareceiver.Close()
            Me.ptzmouseflag = False
            Me.ptzkeyflag = False
            Me.ptzpanvalue = 0
            Me.ptztiltvalue = 0
            Me.ptzzoomvalue = 0

            'zatvarame media na server
            If Me.stream <= 2 Then
                args(0) = "media"
                args(1) = "close"
                args(2) = cConvert.ToString(ats.admin.userid)
                args(3) = cConvert.ToString(ats.admin.userinternalid)
                args(4) = cConvert.ToString(Me.deviceid)
                args(5) = cConvert.ToString(Me.connectionid)
                args(6) = cConvert.ToString(Me.stream)
                ats.commanders(Me.servercontext).SendCommand(args, 0, False, 0, False)
            End If
            Me.connectionid = 0
            Me.receiving = False

            'zjistene timestampy
            Me.lastservertimestamp = 0

            'sync
            Me.liveinsyncproperty = 0

            'doplnkove informace
            Me.detailoffsetproperty = 0
            Me.recordoffsetproperty = 0

            'vypneme PTZ control
            Me.ActivatePTZ(False)

        End If
    End Sub

    ''' <summary>
    ''' A one-shot timer raised on the UI thread; mousewheelhandler sets its interval and enables it
    ''' for each wheel step.
    ''' </summary>
    Private Sub attachzoomtimer()
        Me.zoomtimer = New System.Timers.Timer
        Me.zoomtimer.SynchronizingObject = Me
        Me.zoomtimer.AutoReset = False
        Me.zoomtimer.Enabled = False

        AddHandler Me.zoomtimer.Elapsed, AddressOf Me.zoomtimerelapsedhandler

    End Sub

    Private Sub detachzoomtimer()
        If Not Me.zoomtimer Is Nothing Then
            RemoveHandler Me.zoomtimer.Elapsed, AddressOf Me.zoomtimerelapsedhandler
            Me.zoomtimer.Enabled = False
            Me.zoomtimer.Dispose()
            Me.zoomtimer = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs on a thread pool thread and holds the same event as rendervideosamplecore, then posts
    ''' the out-of-sync handler to the UI thread.
    ''' </summary>
    Private Sub livesynctimercallback(ByVal state As Object)
        Me.livesynctimerhandle.WaitOne()

        If Not Me.livesynctimer Is Nothing Then
            Me.BeginInvoke(New MethodInvoker(AddressOf Me.liveoutofsynchandler))

        End If

        Me.livesynctimerhandle.Set()
    End Sub

#End Region

#Region "Private procedures - handlers"
    ''' <summary>
    ''' Ignored once the status has fallen below 2, for example when the media was closed before the
    ''' posted call ran.
    ''' </summary>
    Private Sub liveinsynchandler()
        If Me.mediastatusproperty < 2 Then Exit Sub

        If Me.recordmode = False Then
            Me.SetCaptionBarTop1(atsobservercommon.ats.barcolorsinsync)
            Me.HideVideoText2()
        End If

    End Sub

    ''' <summary>
    ''' Resets the flag so the next video sample posts liveinsynchandler again, and it shows the
    ''' no-video text only when the current setting allows it.
    ''' </summary>
    Private Sub liveoutofsynchandler()

        'zjistime status media spojeni
        If Me.mediastatusproperty < 2 Then Exit Sub

        If Me.recordmode = False Then
            Me.SetCaptionBarTop1(atsobservercommon.ats.barcolorsdefault)
            System.Threading.Interlocked.Exchange(Me.liveinsyncproperty, 0)

            'overeni videonomessage
            If atsobservercommon.ats.admin.videowall = 0 Then
                If atsobservercommon.ats.atslocal.videonomessage = 1 Then
                    Me.ShowVideoText2(Me.getvideonomessagetext)
                End If
            Else ' videowall
                Dim CheckedRows() As atscommon.cAdministratorDataSet.SYSTEM2Row
                CheckedRows = CType(atsobservercommon.ats.administratordataset.SYSTEM2.Select("variable='VIDEOWALLNOMESSAGE'"), atscommon.cAdministratorDataSet.SYSTEM2Row())
                If CheckedRows(0).value = "1" Then
                    Me.ShowVideoText2(Me.getvideonomessagetext)
                End If
            End If
        End If

    End Sub

    Private Function getvideonomessagetext() As String
        ' An empty string means the text has not been loaded yet, so the lookup runs only once.
        If Me.videonomessagetext = "" Then Me.videonomessagetext = atsobservercommon.ats.GetText(LANGUAGECODE, 6)
        Return Me.videonomessagetext
    End Function

    ''' <summary>
    ''' The receiver reports a status change off the UI thread, so it is posted to statushandler2;
    ''' the id is passed through but not used there.
    ''' </summary>
    Private Sub statushandler(ByVal id As Integer, ByVal userdata As Object)
        Me.BeginInvoke(New atsobservercommon.ats.IntegerEventHandler(AddressOf statushandler2), id)
    End Sub

    Private Sub statushandler2(ByVal id As Integer)
        'zapnuti casovace na reconnect
        Me.reconnecttimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Stops the timer first so Reconnect is raised once, leaving the reopening to the owner.
    ''' </summary>
    Private Sub reconnecttimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles reconnecttimer.Tick
        'zastaveni casovace a rozeslani reconnect
        Me.reconnecttimer.Enabled = False
        RaiseEvent Reconnect(Me)
    End Sub

    ''' <summary>
    ''' Maps streams up to 2 to group 4, streams 3 to 9 to group 6, and all others to group 5; for
    ''' example, stream 4 gives 6.
    ''' </summary>
    Private Function convertstreamtogroup(ByVal stream As Integer) As Integer
        If stream <= 2 Then
            Return 4
        ElseIf stream < 10 Then
            Return 6
        Else
            Return 5
        End If
    End Function

#End Region

End Class
