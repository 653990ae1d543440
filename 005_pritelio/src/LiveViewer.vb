' A video tile control that opens a device stream, transaction feed or counter feed from a server
' context, receives media samples and renders them, and turns mouse, wheel and key input into PTZ
' or remote-control commands. Open stores the admin context and keys, then OpenMedia checks server
' state, rights and device lock to set MediaStatus, and for video picks a multicast or TCP
' receiver plus an optional live or replay cache. Samples flow from the receiver into
' mediareceiversamplehandler, through the cache or straight into rendervideosamplecore, while
' object data takes a CPU or GPU path. Receiver callbacks hand UI work to the control's thread
' with BeginInvoke, and Close or CloseMedia sends the close command matching the open and releases
' the receiver.
Imports System.Threading

Imports ATSCommon
Imports ATSCommon.SecurityCommon
Imports ATSCommon.MainServerDataSet
Imports PelbeRa
Imports ATSComm

Imports ATSObserverCommon

Public Class LiveViewer

 ''' <summary>
 ''' Section key passed to ats.GetText to look up this control's status and message strings.
 ''' </summary>
 Private Const LANGUAGECODE As String = "LiveViewer"

 ''' <summary>
 ''' Largest gap between an outside timestamp and the last received sample timestamp that
 ''' RefreshSync still shows as in sync, in the same units as sample.absolutetimestamp.
 ''' </summary>
 Private Const MEDIASYNCINTERVAL As Long = 60000000
 ''' <summary>
 ''' Cache interval handed to cReplayMediaCache when stream type 6 is opened.
 ''' </summary>
 Private Const MEDIAREPLAYINTERVAL As Integer = 160

 ''' <summary>
 ''' Minimum gap on ats.globaltimer between two CPU object-data renders; non-empty data arriving
 ''' sooner is dropped in objectdatahandlercpu.
 ''' </summary>
 Private Const METABLENDGAPTIME As Long = 400000

 ''' <summary>The maxdigitalzoom of Open: LOCAL takes the local setting.</summary>
 Public Enum CONNECTFLAGS As Integer
  LOCAL = 0
 End Enum

#Region " Construction "

 Public Sub New()
  MyBase.New()

  InitializeComponent()

  AddHandler maincaption.DragStarted, AddressOf dragstartedhandler
  AddHandler maincaption.DragMoved, AddressOf dragmovedhandler
  AddHandler maincaption.DragDropped, AddressOf dragdroppedhandler

 End Sub

 ''' <summary>
 ''' Position of this tile, passed out unchanged with DragStarted.
 ''' </summary>
 Public liveindex As Integer

 ''' <summary>
 ''' Scene id the CPU object-data path accepts; data from any other scene is discarded when its
 ''' posted render runs.
 ''' </summary>
 Public objectsceneid As Long

 ''' <summary>
 ''' Bit 1 is set in OpenMedia when the user has PTZ permission on the device and cleared in
 ''' closemediacore; while it is set, rendered samples get actionignore.
 ''' </summary>
 Public permissionset As Integer

#End Region

#Region " Events "

 Public Event PTZPanTilt(ByVal panvalue As Integer, ByVal tiltvalue As Integer, ByVal source As Integer)
 Public Event PTZZoom(ByVal zoomvalue As Integer, ByVal source As Integer)

 Public Event Connected(ByVal sender As LiveViewer, ByVal servercontext As Short, ByVal deviceid As Short, ByVal content As Integer, ByVal userdata As Integer, ByVal connectionid As Long)
 Public Event Reconnect(ByVal sender As LiveViewer)
 Public Event AudioSample(ByVal sample As MediaSample)

 Public Event LocationUpdated(ByVal sender As Object, ByVal videoinfo As MetaVideoInfo)
 Public Event Seeked(ByVal sender As LiveViewer)

 Public Event DragStarted(ByVal index As Integer)
 Public Event DragMoved(ByVal screenpoint As Point)
 Public Event DragDropped(ByVal screenpoint As Point)

#End Region

#Region " General "

 ''' <summary>
 ''' Status codes set by this class: 0 closed, 1 opened and waiting, 2 receiving, -1 no usable
 ''' server context, -2 server offline, -3 device not found or not permitted, -4 device locked, -5
 ''' second stream requested but none configured.
 ''' </summary>
 Private mediastatusproperty As Integer
 Public ReadOnly Property MediaStatus() As Integer
  Get
   Return mediastatusproperty
  End Get
 End Property

 ''' <summary>
 ''' Same as MediaStatus, except that status 1 reads as 2 once any of the video, transaction or
 ''' counter views is visible.
 ''' </summary>
 Public ReadOnly Property MediaStatusEx() As Integer
  Get
   Dim statussetting As Integer = mediastatusproperty

   If statussetting = 1 Then
    If Me.isvideovisiblecore OrElse Me.istransactionvisiblecore OrElse Me.iscountervisiblecore Then
     statussetting = 2
    End If
   End If

   Return statussetting
  End Get
 End Property

 ''' <summary>
 ''' Set to 1 by the first video sample and back to 0 by liveoutofsynchandler or closemediacore;
 ''' each change from 0 to 1 posts liveinsynchandler once.
 ''' </summary>
 Private liveinsyncproperty As Integer
 Public ReadOnly Property LiveInSync() As Boolean
  Get
   Return liveinsyncproperty = 1
  End Get
 End Property

 Private detailoffsetproperty As Integer
 Public ReadOnly Property DetailOffset() As Integer
  Get
   Return detailoffsetproperty
  End Get
 End Property

 Private recordoffsetproperty As Integer
 Public ReadOnly Property RecordOffset() As Integer
  Get
   Return recordoffsetproperty
  End Get
 End Property

 Private ptznumpad As Boolean
 Public Sub SetPTZNumpad(ByVal value As Boolean)

  Me.ptznumpad = value

 End Sub

 Private recordmode As Boolean
 Public Sub SetRecordMode(ByVal mode As Boolean)

  Me.recordmode = mode

 End Sub

#End Region

#Region " PTZ "

 Private ptzactive As Boolean
 ''' <summary>
 ''' Digital zoom is switched off while PTZ is active and back on when it is released;
 ''' closemediacore calls this with False.
 ''' </summary>
 Public Sub ActivatePTZ(ByVal active As Boolean)

  Me.ptzactive = active
  Me.SetVideoOption(VIDEOOPTIONS.VIDEODIGITALZOOM, Not (active))

 End Sub

 Public Function IsPTZActive() As Boolean

  Return Me.ptzactive

 End Function

#End Region

#Region " Caption "

 Private captiondefaulttext As String = ""
 ''' <summary>
 ''' Restores the last text given to the other overload.
 ''' </summary>
 Public Sub SetCaptionDefaultText()

  Me.SetCaptionText(Me.captiondefaulttext)

 End Sub
 Public Sub SetCaptionDefaultText(ByVal text As String)

  Me.captiondefaulttext = text
  Me.SetCaptionText(text)

 End Sub

 Private captionshowcaption As Boolean = True
 Private captionshowserver As Boolean = True

 ''' <summary>
 ''' Only affects captions built later by OpenMedia: showcaption decides whether the caption is set
 ''' at all, showserver whether the server name is appended.
 ''' </summary>
 Public Sub SetCaptionProperties(ByVal showcaption As Boolean, ByVal showserver As Boolean)

  Me.captionshowcaption = showcaption
  Me.captionshowserver = showserver

 End Sub

 Private videonomessagetext As String

 ''' <summary>
 ''' Loads string 20 of this control's language section on first use and caches it; an empty cached
 ''' value is fetched again.
 ''' </summary>
 Private Function getvideonomessagetext() As String

  If Me.videonomessagetext = "" Then Me.videonomessagetext = ats.GetText(LiveViewer.LANGUAGECODE, 20)
  Return Me.videonomessagetext

 End Function

#End Region

#Region " Open "

 ''' <summary>
 ''' Check if the control can accept a connection.
 ''' </summary>
 Public Function CanAcceptContent(ByVal content As Integer, ByVal id As Long) As Boolean

  ' True only when both the content kind (0 video, 1 transaction, 2 counter) and the connection id
  ' match the current open; connectionid is 0 after close and Long.MaxValue while a TCP receiver
  ' is still connecting.
  Return Me.viewercontent = content AndAlso Me.connectionid = id

 End Function

 ''' <summary>
 ''' Takes the AES keys from the context, or empty arrays when context is Nothing, and forwards them
 ''' to the key-based Open overload; the zoom timer is created afterwards and released again in
 ''' Close.
 ''' </summary>
 Public Overloads Sub Open _
         (ByVal context As MasterAdminContext,
          ByVal content As Integer,
          ByVal metagpurender As Integer,
          Optional maxdigitalzoom As Integer = 0)

  Dim aeskey128 As Byte() = New Byte(-1) {}
  Dim aeskey192 As Byte() = New Byte(-1) {}
  Dim aeskey256 As Byte() = New Byte(-1) {}

  Me.vieweradmincontext = context

  If context IsNot Nothing Then
   aeskey128 = context.aeskey128
   aeskey192 = context.aeskey192
   aeskey256 = context.aeskey256
  End If

  Me.Open(aeskey128, aeskey192, aeskey256, content, metagpurender, maxdigitalzoom)

  Me.attachzoomtimer()

 End Sub

 Private viewerstreamtype As Integer
 Private vieweruserdata As Integer
 Private viewerstreamindex As Integer
 Private viewerframerate As Integer

 ''' <summary>
 ''' Becomes True on the first video sample, which also moves MediaStatus from 1 to 2.
 ''' </summary>
 Private receiving As Boolean
 ''' <summary>
 ''' Id of the open connection: from the receiver or a negative multicast id for video, from
 ''' ats.transactionid or ats.counterid otherwise; sent with every open and close command.
 ''' </summary>
 Private connectionid As Long
 ''' <summary>
 ''' True between Connect and the first connectionhandler call; only that first call is acted on.
 ''' </summary>
 Private connecting As Boolean
 Private mediareceiver As cMediaReceiver

 Private playaudioflag As Boolean
 ''' <summary>
 ''' 0 none, 1 live cache, 2 replay cache; chosen in OpenMedia and used by openvideocontent to build
 ''' the cache.
 ''' </summary>
 Private mediacacheused As Integer
 ''' <summary>
 ''' Cache interval: the stream buffer setting for the live cache or MEDIAREPLAYINTERVAL for the
 ''' replay cache.
 ''' </summary>
 Private mediainterval As Integer
 Private livecache As cLiveMediaCache
 Private replaycache As cReplayMediaCache

 ''' <summary>
 ''' Resolves which server context to use, checks it and the user's rights to set MediaStatus and
 ''' the caption, shows the status text when no view is visible, and only for status 1 sets
 ''' rendering, cache and dewarp options and opens the content kind in viewercontent. It reads
 ''' vieweradmincontext set by Open; with none, the status becomes -1.
 ''' </summary>
 Public Sub OpenMedia _
   (ByVal servercontext As Short,
    ByVal deviceid As Short,
    ByVal clustercontext As Short,
    ByVal streamtype As Integer,
    ByVal userdata As Integer,
    ByVal streamindex As Integer,
    Optional ByVal framerate As Integer = -1,
    Optional ByVal decodecallbacks As Boolean = False)

  '--- Set member variables.
  Me.viewerservercontext = servercontext
  Me.viewerdeviceid = deviceid
  Me.viewerstreamtype = streamtype
  Me.vieweruserdata = userdata
  Me.viewerstreamindex = streamindex
  Me.viewerframerate = framerate

  ' A cluster context, when given (above -1), replaces servercontext for connection and status; it
  ' falls back to -1 when there is no admin context, the server slot is empty, its profile is NO,
  ' or the cluster store has no entry keyed servercontext + 1.
  Me.vieweruseservercontext = If(clustercontext > -1, clustercontext, servercontext)
  If Me.vieweradmincontext Is Nothing OrElse Me.vieweradmincontext.servers(Me.vieweruseservercontext) Is Nothing Then Me.vieweruseservercontext = -1

  If Me.vieweruseservercontext >= 0 AndAlso Me.vieweradmincontext.servers(Me.vieweruseservercontext).profile = "NO" Then Me.vieweruseservercontext = -1

  If clustercontext > -1 AndAlso Me.vieweradmincontext IsNot Nothing Then
   If Not Me.vieweradmincontext.clusterstore.ContainsKey(CType(servercontext + 1, Short)) Then Me.vieweruseservercontext = -1
  End If

  Dim device_array As DEVICESRow() = Nothing
  Dim stream_array As STREAMSRow() = Nothing
  Dim secondstream_array As SECONDSTREAMRow() = Nothing

  Dim retrievemetadata As Integer
  Dim deviceusescpu As Integer

  '--- Set the media status.
  If Me.vieweruseservercontext < 0 Then

   Me.mediastatusproperty = -1

  Else

   If Me.vieweradmincontext.servers(Me.vieweruseservercontext).online Then

    Dim permissions As CameraPermissions() = Nothing

    ' Content 0 and 2 need Live permission, content 1 Record; stream types 2 and above also need
    ' MediaAccess. Example: content 1 with stream type 6 asks for Record and MediaAccess.
    Select Case Me.viewercontent
     Case 0, 2
      If streamtype < 2 Then
       permissions = New CameraPermissions() {CameraPermissions.Live}
      Else
       permissions = New CameraPermissions() {CameraPermissions.Live, CameraPermissions.MediaAccess}
      End If
     Case 1
      If streamtype < 2 Then
       permissions = New CameraPermissions() {CameraPermissions.Record}
      Else
       permissions = New CameraPermissions() {CameraPermissions.Record, CameraPermissions.MediaAccess}
      End If
    End Select

    ' The result is either ALL or a list that is spliced into the IN clauses below to limit the
    ' device ids.
    Dim restrictionstring = Me.vieweradmincontext.security.GetRestrictionString(servercontext, permissions)

    If restrictionstring = "ALL" Then

     ' Device, stream and second-stream rows are read from the server at servercontext, while
     ' online state, lock store and server name come from the used context.
     device_array = Me.vieweradmincontext.servers(servercontext).serverdataset.DEVICES.Select("id=" + Converter.ToString(deviceid))
     stream_array = Me.vieweradmincontext.servers(servercontext).serverdataset.STREAMS.Select("deviceid=" + Converter.ToString(deviceid))
     secondstream_array = Me.vieweradmincontext.servers(servercontext).serverdataset.SECONDSTREAM.Select("deviceid=" + Converter.ToString(deviceid))

    Else

     device_array = Me.vieweradmincontext.servers(servercontext).serverdataset.DEVICES.Select("id=" + Converter.ToString(deviceid) + " AND id IN (" + restrictionstring + ")")
     stream_array = Me.vieweradmincontext.servers(servercontext).serverdataset.STREAMS.Select("deviceid=" + Converter.ToString(deviceid) + " AND deviceid IN (" + restrictionstring + ")")
     secondstream_array = Me.vieweradmincontext.servers(servercontext).serverdataset.SECONDSTREAM.Select("deviceid=" + Converter.ToString(deviceid) + " AND deviceid IN (" + restrictionstring + ")")

    End If

    ' An empty device result covers both an unknown id and a device outside the restriction.
    If device_array.Length = 0 Then

     Me.mediastatusproperty = -3

    Else

     ' A device lock gives status -4; the caption and the second-stream check below still run.
     Dim lock As Boolean = ats.GetDeviceLock(Me.vieweradmincontext, deviceid, Me.vieweradmincontext.servers(Me.vieweruseservercontext).livelockstore)

     Me.mediastatusproperty = If(lock, -4, 1)

     ' Caption format is deviceid|name, with the server name in parentheses when captionshowserver
     ' is set; device 12 named Gate gives 12|Gate without the server part.
     Dim captiontext As String = CStr(deviceid) & "|" & device_array(0).name & If(Me.captionshowserver, " (" & Me.vieweradmincontext.servers(Me.vieweruseservercontext).name & ")", "")

     ' For counter content the userdata packs an event source whose name is appended from
     ' COMPLEXEVENT or NEURALSOURCE; sourceid is the source rebased to 1, so source 131 gives
     ' sourceid 1 for complex sources and 201 gives 1 otherwise.
     If Me.viewercontent = 2 Then
      Dim data As Integer = userdata
      Dim sourceserverid As Short = 0
      Dim sourcedeviceid As Short = 0
      Dim source As DEVICESOURCE
      CommonShared.ParseDeviceEventSource(data, sourceserverid, sourcedeviceid, source)
      If SourceHelper.IsComplexSource(source) Then
       Dim complexevent_array As MainServerDataSet.COMPLEXEVENTRow() = Me.vieweradmincontext.servers(servercontext).serverdataset.COMPLEXEVENT.SelectNO("deviceid=" + Converter.ToString(deviceid) + " AND sourceid=" + Converter.ToString(CInt(source) - 131 + 1))
       If complexevent_array.Length > 0 Then
        captiontext &= " - " & complexevent_array(0).name
       End If
      Else
       Dim neuralsource_array As MainServerDataSet.NEURALSOURCERow() = Me.vieweradmincontext.servers(servercontext).serverdataset.NEURALSOURCE.SelectNO("deviceid=" + Converter.ToString(deviceid) + " AND sourceid=" + Converter.ToString(CInt(source) - 201 + 1))
       If neuralsource_array.Length > 0 Then
        captiontext &= " - " & neuralsource_array(0).name
       End If
      End If
     End If

     If Me.captionshowcaption Then Me.SetCaptionText(captiontext)

     ' Asking for stream index 1 when the first stream row has secondstream 0 turns an unlocked
     ' open into -5; this reads stream_array(0), so at least one stream row is expected.
     If Me.mediastatusproperty = 1 AndAlso streamindex = 1 AndAlso stream_array(0).secondstream = 0 Then
      Me.mediastatusproperty = -5
     End If

    End If

   Else

    Me.mediastatusproperty = -2

   End If

  End If

  '--- Show the media status.
  If Not Me.isvideovisiblecore AndAlso Not Me.istransactionvisiblecore AndAlso Not Me.iscountervisiblecore Then

   ' Positive statuses map to the same text index, negative ones to 10 plus their magnitude: 1
   ' gives 1, -3 gives 13.
   Dim messageindex As Integer = If(Me.mediastatusproperty > 0, Me.mediastatusproperty, -Me.mediastatusproperty + 10)

   If Me.showinfoproperty Then
    Me.statuslabel.Text = ats.GetText(LiveViewer.LANGUAGECODE, messageindex)
    Me.statuslabel.Visible = True
   End If

  End If

  '--- Open the media.
  If Me.mediastatusproperty = 1 Then

   ' Bit 1 of permissionset records PTZ permission for rendervideosamplecore.
   If Me.vieweradmincontext.security.GetCameraPermission(servercontext, deviceid, CameraPermissions.PTZ) Then Me.permissionset = 1

   Select Case Me.viewercontent

    Case 0

     If streamtype < 2 Then

      If Not decodecallbacks Then

       ' Without decode callbacks, metadata is retrieved when the requested frame rate is 0, or
       ' when it is -1 and the configured rate of the chosen stream (primary for type 0, secondary
       ' for type 1, from the second-stream row for index 1) is 0.
       If framerate = -1 Then
        If streamindex = 0 Then
         If streamtype = 0 AndAlso stream_array(0).primaryframerate = 0 Then retrievemetadata = 1
         If streamtype = 1 AndAlso stream_array(0).secondaryframerate = 0 Then retrievemetadata = 1
        Else
         If secondstream_array.Length > 0 Then
          If streamtype = 0 AndAlso secondstream_array(0).primaryframerate = 0 Then retrievemetadata = 1
          If streamtype = 1 AndAlso secondstream_array(0).secondaryframerate = 0 Then retrievemetadata = 1
         End If
        End If
       ElseIf framerate = 0 Then
        retrievemetadata = 1
       End If

      Else

       ' Decode callbacks always retrieve metadata and force CPU decoding.
       retrievemetadata = 1
       deviceusescpu = 1

      End If

      ' Enables the check in livetimer_Tick that spots samples stopping.
      Me.livetimer.Enabled = True

      ' For SSL devices the certificate policy is raised when the device has a certificate
      ' subject, or the server enforces a policy and any admin certificate exists.
      If device_array(0).usessl > 0 Then
       Dim devicecert_array As MainServerDataSet.DEVICECERTRow() = Me.vieweradmincontext.servers(servercontext).serverdataset.DEVICECERT.SelectNO("id=" + Converter.ToString(deviceid))
       If (devicecert_array.Length > 0 AndAlso devicecert_array(0).subject <> "") OrElse (Me.vieweradmincontext.servers(Me.vieweruseservercontext).certpolicy > 0 AndAlso Me.vieweradmincontext.admindataset.DEVICECERT.Count > 0) Then Me.securitycertpolicy = 1
      End If

     Else

      ' Non-live stream types: type 7 decodes on the CPU without metadata, all others retrieve
      ' metadata.
      If streamtype = 7 Then
       retrievemetadata = 0
       deviceusescpu = 1
      Else
       retrievemetadata = 1
      End If

     End If

     ' GPU use follows the local setting unless CPU decoding was forced above.
     Me.SetRenderingOptions _
       (retrievemetadata,
        If(deviceusescpu = 0, ats.atslocal.usegpu, 0), True, decodecallbacks)

     ' Example: stream type 0 with metadata on index 1 uses the live cache with the second
     ' stream's buffer when a second-stream row exists, else the first stream's buffer; type 6
     ' uses the replay cache with 160; anything else renders samples directly.
     Me.mediacacheused = 0
     If streamtype < 2 AndAlso retrievemetadata = 1 Then
      Me.mediacacheused = 1
      Me.mediainterval = stream_array(0).buffer
      If streamindex = 1 Then
       If secondstream_array.Length > 0 Then Me.mediainterval = secondstream_array(0).buffer
      End If
     End If
     If streamtype = 6 Then
      Me.mediacacheused = 2
      Me.mediainterval = LiveViewer.MEDIAREPLAYINTERVAL
     End If

     '--- Configure metadata
     Me.videoinfoflag = False
     Me.videoinfocurrent = Nothing
     ' Device types 10001 and 10002 turn on reading MetaVideoInfo from MJPEG comments in
     ' rendervideosamplecore.
     If device_array(0).devicetypeid = 10001 OrElse device_array(0).devicetypeid = 10002 Then
      Me.videoinfoflag = True
     End If

     '--- Configure the dewarp.
     If device_array(0).dewarptype > 0 Then

      Dim dewarp_array As MainAdministratorDataSet.DEWARPRow() = Me.vieweradmincontext.admindataset.DEWARP.Select("id=" + Converter.ToString(device_array(0).dewarptype))
      If dewarp_array.Length > 0 Then

       Dim dewarpparameters(2) As Single
       dewarpparameters(0) = dewarp_array(0).data1
       dewarpparameters(1) = dewarp_array(0).data2
       dewarpparameters(2) = dewarp_array(0).data3

       Dim dewarporientationindex As Integer = device_array(0).dewarporientation
       Dim dewarpwidth As Integer = device_array(0).dewarpwidth
       Dim dewarpaspect As Integer = device_array(0).dewarpaspect

       ' Zero orientation and width fall back to 1 and 1024 before the effect is set up; a
       ' composition is applied only when one is configured.
       If dewarporientationindex = 0 Then dewarporientationindex = 1
       If dewarpwidth = 0 Then dewarpwidth = 1024

       Me.SetupDewarpEffect(dewarpparameters, dewarporientationindex, dewarpwidth, dewarpaspect)
       If Me.dewarpcomposition > 0 Then Me.SetupDewarpComposition(Me.dewarpcomposition)

      End If

     End If

     Me.openvideocontent()

    Case 1
     Me.opentransactioncontent()

    Case 2
     Me.opencountercontent()

   End Select

   ' Offsets are copied for every content kind once the open succeeds and cleared in
   ' closemediacore.
   Me.detailoffsetproperty = device_array(0).detailoffset
   Me.recordoffsetproperty = device_array(0).recordoffset

   Me.statstimer.Enabled = True

  End If

 End Sub

#End Region

#Region " Open media "

 ''' <summary>
 ''' Chooses the transport from the server profile, builds the receiver, registers its three
 ''' callbacks, creates the cache picked in OpenMedia and starts the connect. Example: profile LOCAL
 ''' with a nonzero admin context id becomes DEFAULT, and cloud access turns any profile into
 ''' REMOTE.
 ''' </summary>
 Private Sub openvideocontent()

  Dim profile As String = Me.vieweradmincontext.servers(Me.vieweruseservercontext).profile
  Dim remoteaccess As Boolean = Me.vieweradmincontext.servers(Me.vieweruseservercontext).cloudaccess

  If Me.vieweradmincontext.id > 0 OrElse Me.viewerstreamtype > 2 Then
   If profile = "LOCAL" Then profile = "DEFAULT"
  End If
  If remoteaccess Then
   profile = "REMOTE"
  End If

  If profile = "LOCAL" Then

   ' LOCAL joins a UDP multicast group; the address is picked by stream type from the list for
   ' this device and stream index, and the port is the device offset plus the system base port.
   Dim multicastaddresses As String() = CommonShared.GetMulticastAddressesIPv4(CShort(Me.vieweruseservercontext + 1), Me.viewerdeviceid, Me.viewerstreamindex)
   Dim mediaaddress As String = multicastaddresses(Me.viewerstreamtype)
   Dim mediaport As Integer = CommonShared.GetMulticastPortOffset(Me.viewerdeviceid, Me.viewerstreamindex, Me.viewerstreamtype) + ats.atssystem.multicastmediaportex

   Dim bindpoint As New System.Net.IPEndPoint(System.Net.IPAddress.Any, mediaport)
   Dim endpoint As New System.Net.IPEndPoint(System.Net.IPAddress.Parse(mediaaddress), mediaport)

   Me.mediareceiver = ats.netmanager.CreateUDPReceiver(bindpoint, endpoint)

  ElseIf profile = "DEFAULT" Then

   '--- Connect through the local network.

   Dim remoteaddress As String = Me.vieweradmincontext.servers(Me.vieweruseservercontext).lanaddress
   ' DEFAULT connects by TCP to the LAN address on the system server port with cluster id 0.
   Dim remoteport As Integer = ats.atssystem.serverport

   Me.mediareceiver = ats.netmanager.CreateTCPReceiver(System.Net.IPAddress.Parse(remoteaddress), remoteport, 0)

  ElseIf profile = "REMOTE" Then

   '--- Connect through the router.
   Dim remoteaddress As String = Me.vieweradmincontext.servers(Me.vieweruseservercontext).wanaddress2
   Dim remoteport As Integer = Me.vieweradmincontext.servers(Me.vieweruseservercontext).wanport
   ' REMOTE passes the used context + 1 as cluster id only under cloud access, otherwise 0.
   Dim remoteclusterid As Short = If(remoteaccess, CType(Me.vieweruseservercontext + 1, Short), CType(0, Short))

   Me.mediareceiver = ats.netmanager.CreateTCPReceiver(System.Net.IPAddress.Parse(remoteaddress), remoteport, remoteclusterid)

  End If

  ' These handlers must match the ones unregistered in closemediacore, which builds new delegates
  ' to the same methods.
  Me.mediareceiver.RegisterEventHandlers(New cMediaReceiver.ConnectionCreatedEventHandler(AddressOf Me.connectionhandler), _
                          New cMediaReceiver.SampleReceivedEventHandler(AddressOf Me.mediareceiversamplehandler), _
                          New cMediaReceiver.StatusEventHandler(AddressOf Me.statushandler), Nothing)

  Select Case Me.mediacacheused

   Case 1
    Me.livecache = New cLiveMediaCache(ats.globaltimer, Me.mediainterval)
    AddHandler Me.livecache.RenderVideoSample, AddressOf Me.mediacachevideosamplehandler
    AddHandler Me.livecache.RenderObjectData, AddressOf Me.mediacacheobjectdatahandler

   Case 2
    Me.replaycache = New cReplayMediaCache(ats.globaltimer, Me.mediainterval)
    AddHandler Me.replaycache.RenderVideoSample, AddressOf Me.mediacachevideosamplehandler
    AddHandler Me.replaycache.RenderObjectData, AddressOf Me.mediacacheobjectdatahandler

   Case 0

  End Select

  ' TCP profiles hold Long.MaxValue until connectionhandler stores the real id.
  If profile = "DEFAULT" OrElse profile = "REMOTE" Then Me.connectionid = Long.MaxValue

  ' Connect is only called on an idle receiver; connecting tells connectionhandler to finish the
  ' open.
  If Not Me.mediareceiver.Connected AndAlso Not Me.mediareceiver.Connecting Then
   Me.connecting = True
   Me.mediareceiver.Connect(Me.convertstreamtogroup(Me.viewerstreamtype))
  End If

 End Sub

 ''' <summary>
 ''' Takes the next shared transaction id as connection id; stream types below 2 ask the server to
 ''' open the feed, any other type raises Connected at once with content 1.
 ''' </summary>
 Private Sub opentransactioncontent()

  ats.transactionid += 1
  Me.connectionid = ats.transactionid

  '--- Connect to the server.
  If Me.viewerstreamtype < 2 Then
   Me.vieweradmincontext.servercommanders(Me.vieweruseservercontext).SendCommand(New String() {"transact", "open", Converter.ToString(Me.vieweradmincontext.userid), Converter.ToString(Me.vieweradmincontext.userinternalid2), Converter.ToString(Me.viewerdeviceid), Converter.ToString(Me.connectionid), Converter.ToString(Me.viewerstreamtype)}, 0, 0, False, 0, Nothing)
   Return
  End If

  RaiseEvent Connected(Me, Me.vieweruseservercontext, Me.viewerdeviceid, 1, 0, Me.connectionid)

 End Sub

 ''' <summary>
 ''' Same as the transaction open but with the counter id and the userdata, which is also sent and
 ''' raised with Connected as content 2.
 ''' </summary>
 Private Sub opencountercontent()

  ats.counterid += 1
  Me.connectionid = ats.counterid

  '--- Connect to the server.
  If Me.viewerstreamtype < 2 Then
   Me.vieweradmincontext.servercommanders(Me.vieweruseservercontext).SendCommand(New String() {"counter", "open", Converter.ToString(Me.vieweradmincontext.userid), Converter.ToString(Me.vieweradmincontext.userinternalid2), Converter.ToString(Me.viewerdeviceid), Converter.ToString(Me.vieweruserdata), Converter.ToString(Me.connectionid), Converter.ToString(Me.viewerstreamtype)}, 0, 0, False, 0, Nothing)
   Return
  End If

  RaiseEvent Connected(Me, Me.vieweruseservercontext, Me.viewerdeviceid, 2, Me.vieweruserdata, Me.connectionid)

 End Sub

 ''' <summary>
 ''' Only the first callback after Connect is used. An id of 0 is replaced by a new negative id from
 ''' ats.multicastconnectionid, so a counter at 4 gives -5 and never meets a positive id. Stream
 ''' types below 2 send media open with frame rate and stream index; other types raise Connected
 ''' with content 0.
 ''' </summary>
 Private Sub connectionhandler(ByVal id As Long, ByVal userdata As Object)

  If Me.connecting Then
   Me.connecting = False
   Me.connectionid = If(id = 0, -Interlocked.Increment(ats.multicastconnectionid), id)

   '--- Connect to the server.
   If Me.viewerstreamtype < 2 Then
    Me.vieweradmincontext.servercommanders(Me.vieweruseservercontext).SendCommand(New String() {"media", "open", Converter.ToString(Me.vieweradmincontext.userid), Converter.ToString(Me.vieweradmincontext.userinternalid2), Converter.ToString(Me.viewerdeviceid), Converter.ToString(Me.connectionid), Converter.ToString(Me.viewerstreamtype), Converter.ToString(Me.viewerframerate), Converter.ToString(Me.viewerstreamindex)}, 0, 0, False, 0, Nothing)
    Return
   End If

   RaiseEvent Connected(Me, Me.vieweruseservercontext, Me.viewerdeviceid, 0, Me.vieweruserdata, Me.connectionid)

  End If

 End Sub

 ''' <summary>
 ''' Called by the receiver for each sample. Control samples drive the seek protocol and are not
 ''' rendered, during a sync search only samples of the current startsyncid pass, video samples
 ''' update status, sync, cache and statistics, and audio is raised only while audio plays.
 ''' </summary>
 Private Sub mediareceiversamplehandler(ByVal sample As MediaSample, ByVal userdata As Object)

  '--- If a sync marker was received the media can be paused.
  '--- Execute the pause if the hide event is still active.
  If sample.specialcontrol Then

   Select Case sample.specialtype

    ' Marker 0 posts a check that shows video and raises Seeked if the id in effect at this point
    ' of the stream is still the one StartSync handed out; StopSync sets stopsyncid to 0 and so
    ' cancels it.
    Case 0
     Dim capturedsyncid As Integer = Me.samplesyncid
     Me.BeginInvoke(Sub()
                     If capturedsyncid = Me.stopsyncid Then
                      If Me.synccount > 0 Then Me.ShowVideo()
                      RaiseEvent Seeked(Me)
                     End If
                    End Sub)

    Case 1
     '--- Replace the current id with the new id, all actions that occur after the sync marker in the stream are interpreted to belong to the new id.
     Me.samplesyncid = sample.specialparam

   End Select

   Return

  End If

  ' A StartSync is active. The first sample after it adopts startsyncid; later samples are counted
  ' only while the stream's id, changed by type 1 markers, equals startsyncid, and are dropped
  ' otherwise.
  If Me.startsyncid > 0 Then

   '--- First sample in a new sync search
   If Me.samplesyncid = 0 Then
    Me.samplesyncid = Me.startsyncid
    Me.synccount += 1
    Dim capturedid As Integer = Me.samplesyncid
    Me.BeginInvoke(Sub()
                    If capturedid = Me.stopsyncid Then
                     If Me.synccount > 0 Then Me.ShowVideo()
                     RaiseEvent Seeked(Me)
                    End If
                   End Sub)
    '--- Sample in current sync search
   Else
    If Me.startsyncid = Me.samplesyncid Then
     Me.synccount += 1
    Else
     Return
    End If
   End If

  End If

  If Not Me.receiving AndAlso sample.mediatype = 0 Then
   Me.receiving = True
   Me.mediastatusproperty = 2
  End If
  ' The flag is set before the posted call runs so that later samples do not post it again.
  If Me.liveinsyncproperty = 0 AndAlso sample.mediatype = 0 Then
   Me.BeginInvoke(Sub() Me.liveinsynchandler())
   Me.liveinsyncproperty = 1
  End If

  If sample.mediatype = 1 Then

   If Me.playaudioflag Then
    RaiseEvent AudioSample(sample)
   End If

  ElseIf sample.mediatype = 0 Then
   If Me.livecache IsNot Nothing Then
    '--- Playing live content.
    Me.livecache.InsertSample(sample)
   ElseIf Me.replaycache IsNot Nothing Then
    '--- Playing recorded content.
    Me.replaycache.InsertSample(sample)
   Else
    '--- Playing transcoded content.
    Me.rendervideosamplecore(sample, userdata)
   End If
   ' Both counters are reset when the byte count reaches this threshold, keeping later additions
   ' inside Integer range; statstimer_Tick normally clears them first.
   If Me.statsbytecounter >= 1879048191 Then
    Me.statsbytecounter = 0
    Me.statsfpscounter = 0
   End If
   ' The first 28 bytes of each sample are not counted as payload; the JPEG reader also starts at
   ' offset 28.
   Me.statsbytecounter += (sample.datasize - 28)
   Me.statsfpscounter += 1
  End If

 End Sub

#End Region

#Region " Close media "

 Private zoomtimer As Timers.Timer
 ''' <summary>
 ''' One-shot timer that ends a wheel zoom; SynchronizingObject makes Elapsed run on the control's
 ''' thread.
 ''' </summary>
 Private Sub attachzoomtimer()

  Me.zoomtimer = New Timers.Timer
  Me.zoomtimer.SynchronizingObject = Me
  Me.zoomtimer.AutoReset = False
  Me.zoomtimer.Enabled = False
  AddHandler Me.zoomtimer.Elapsed, AddressOf Me.zoomtimerelapsedhandler

 End Sub
 ''' <summary>
 ''' Removes the handler, stops and disposes the timer; mousewheelhandler checks for Nothing
 ''' afterwards.
 ''' </summary>
 Private Sub detachzoomtimer()

  If Me.zoomtimer IsNot Nothing Then
   RemoveHandler Me.zoomtimer.Elapsed, AddressOf Me.zoomtimerelapsedhandler
   Me.zoomtimer.Enabled = False
   Me.zoomtimer.Dispose()
   Me.zoomtimer = Nothing
  End If

 End Sub
 ''' <summary>
 ''' Ends the zoom started in mousewheelhandler by sending zero zoom from source 1.
 ''' </summary>
 Private Sub zoomtimerelapsedhandler(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs)

  Me.ptzzoomvalue = 0
  RaiseEvent PTZZoom(0, 1)

 End Sub

 ''' <summary>
 ''' Any transaction or counter data marks the viewer as receiving (status 2) before the base
 ''' renders it.
 ''' </summary>
 Public Overrides Sub RenderLiveTransaction(ByVal control As String, ByVal data As String)

  Me.mediastatusproperty = 2

  MyBase.RenderLiveTransaction(control, data)

 End Sub

 Public Overrides Sub RenderLoadTransaction(ByVal id As Long, ByVal linedata As String, ByVal timedata As String, ByVal position As Integer)

  Me.mediastatusproperty = 2

  MyBase.RenderLoadTransaction(id, linedata, timedata, position)

 End Sub

 Public Overrides Sub RenderCounter(ByVal value As String)

  Me.mediastatusproperty = 2

  MyBase.RenderCounter(value)

 End Sub

 ''' <summary>
 ''' Full teardown: media, zoom timer and base control, then the default caption is restored.
 ''' </summary>
 Public Overrides Sub Close()

  Me.closemediacore()
  Me.detachzoomtimer()

  MyBase.Close()

  Me.SetCaptionText(Me.captiondefaulttext)

 End Sub

 ''' <summary>
 ''' Resets indicators, decryption status, certificate policy and drawings before the shared
 ''' teardown; unlike Close it keeps the zoom timer and the admin context.
 ''' </summary>
 Public Sub CloseMedia()

  Me.maincaption.ResetAllIndicators()

  Me.securitydecryptionstatus = -1
  Me.securitycertpolicy = 0

  Me.DrawRemoveAll()

  Me.closemediacore()

 End Sub

#End Region

#Region " Close media "

 ''' <summary>
 ''' Timers and the status label are always reset; the rest runs only for statuses 1 and 2, so a
 ''' failed open with a negative status sends no close command.
 ''' </summary>
 Private Sub closemediacore()

  Me.livetimer.Enabled = False
  Me.statstimer.Enabled = False
  Me.reconnecttimer.Enabled = False
  Me.livestatus = 0
  Me.statuslabel.Visible = False

  If Me.mediastatusproperty >= 1 Then

   If Me.livecache IsNot Nothing Then
    Me.livecache.Close()
   ElseIf Me.replaycache IsNot Nothing Then
    Me.replaycache.Close()
   End If
   ' Unregistering first means samples are no longer delivered to this viewer while its caches are
   ' set to Nothing and the receiver closes.
   If Me.mediareceiver IsNot Nothing Then Me.mediareceiver.UnregisterEventHandlers(New cMediaReceiver.ConnectionCreatedEventHandler(AddressOf Me.connectionhandler), _
                                                                                   New cMediaReceiver.SampleReceivedEventHandler(AddressOf Me.mediareceiversamplehandler), _
                                                                                   New cMediaReceiver.StatusEventHandler(AddressOf Me.statushandler))

   Me.mediastatusproperty = 0
   Me.livecache = Nothing
   Me.replaycache = Nothing

   If Me.mediareceiver IsNot Nothing Then Me.mediareceiver.Close()

   Me.ptzmouseflag = False
   Me.ptzkeyflag = False
   Me.ptzpanvalue = 0
   Me.ptztiltvalue = 0
   Me.ptzzoomvalue = 0

   ' The close command mirrors the open: same verb, user ids, device, connection id and stream
   ' type, plus userdata for counters; only stream types below 2 involve the server, and
   ' transaction content of other types clears its transactions locally.
   Select Case Me.viewercontent

    Case 0
     If Me.viewerstreamtype < 2 Then Me.vieweradmincontext.servercommanders(Me.vieweruseservercontext).SendCommand(New String() {"media", "close", Converter.ToString(Me.vieweradmincontext.userid), Converter.ToString(Me.vieweradmincontext.userinternalid2), Converter.ToString(Me.viewerdeviceid), Converter.ToString(Me.connectionid), Converter.ToString(Me.viewerstreamtype)}, 0, 0, False, 0, Nothing)

    Case 1
     If Me.viewerstreamtype < 2 Then
      Me.vieweradmincontext.servercommanders(Me.vieweruseservercontext).SendCommand(New String() {"transact", "close", Converter.ToString(Me.vieweradmincontext.userid), Converter.ToString(Me.vieweradmincontext.userinternalid2), Converter.ToString(Me.viewerdeviceid), Converter.ToString(Me.connectionid), Converter.ToString(Me.viewerstreamtype)}, 0, 0, False, 0, Nothing)
     Else
      Me.resettransactions()
     End If

    Case 2
     If Me.viewerstreamtype < 2 Then
      Me.vieweradmincontext.servercommanders(Me.vieweruseservercontext).SendCommand(New String() {"counter", "close", Converter.ToString(Me.vieweradmincontext.userid), Converter.ToString(Me.vieweradmincontext.userinternalid2), Converter.ToString(Me.viewerdeviceid), Converter.ToString(Me.vieweruserdata), Converter.ToString(Me.connectionid), Converter.ToString(Me.viewerstreamtype)}, 0, 0, False, 0, Nothing)
     End If

   End Select

   ' Sync, offsets and statistics start from 0 again for the next open.
   Me.connectionid = 0
   Me.receiving = False
   Me.currentreceivetimestamp = 0
   Me.liveinsyncproperty = 0
   Me.detailoffsetproperty = 0
   Me.recordoffsetproperty = 0
   If Me.statsstatus Then
    Me.SetCaptionTextRight("")
    Me.statsstatus = False
   End If
   Me.statsbytecounter = 0
   Me.statsfpscounter = 0

   ' PTZ, remote control and cursors are reset, and PTZ permission is cleared.
   Me.ActivatePTZ(False)
   Me.remotecontrol = False
   DIBSurface.Cursor = Cursors.Default
   DShowSurface.Cursor = Cursors.Default

   Me.permissionset = 0

  End If

 End Sub

#End Region

#Region " Caption Status "

 ''' <summary>
 ''' Fires once per enable: it disables itself before raising Reconnect.
 ''' </summary>
 Private Sub reconnecttimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles reconnecttimer.Tick

  Me.reconnecttimer.Enabled = False
  RaiseEvent Reconnect(Me)

 End Sub

 ''' <summary>
 ''' Receiver status callbacks arm the reconnect timer on the control's thread.
 ''' </summary>
 Private Sub statushandler(ByVal id As Integer, ByVal userdata As Object)

  Me.BeginInvoke(Sub()
                  Me.reconnecttimer.Enabled = True
                 End Sub)

 End Sub

#End Region

#Region " Caption Stats "

 ''' <summary>
 ''' Maps stream type to the group passed to Connect: below 2 gives 4, 5 and 7 give 5, all others 6.
 ''' </summary>
 Private Function convertstreamtogroup(ByVal streamtype As Integer) As Integer

  Select Case streamtype
   Case Is < 2
    Return 4
   Case 7, 5
    Return 5
   Case Else
    Return 6
  End Select

 End Function

 Private statsbytecounter As Integer
 Private statsfpscounter As Integer

 ''' <summary>
 ''' Counters cover one timer interval and are cleared every tick whether or not statistics are
 ''' shown.
 ''' </summary>
 Private Sub statstimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles statstimer.Tick

  If Me.statsstatus Then
   Me.displaystatistics()
  End If
  Me.statsbytecounter = 0
  Me.statsfpscounter = 0

 End Sub

 ''' <summary>
 ''' Example with a 2000 ms interval: 500000 bytes and 50 frames give 250000 bytes/s, so 8 * 250000
 ''' / 1048576 = 1.907 Mbit/s and 25.00 FPS. Subtype 0 shows only ---; an unlisted subtype keeps the
 ''' --- prefix before the numbers.
 ''' </summary>
 Private Sub displaystatistics()

  Dim statsstring As String = "---"

  If Me.currentvideosubtype > 0 Then

   Select Case Me.currentvideosubtype
    Case 1
     statsstring = "MJPEG "
    Case 21
     statsstring = "H264 "
    Case 30
     statsstring = "H265 "
    Case 40
     statsstring = "AV1 "
    Case 11
     statsstring = "MPEG4 "
   End Select

   ' Integer division by 1000 turns the interval into whole seconds.
   Dim secondfactor As Integer = Me.statstimer.Interval \ 1000
   Dim framebyterate As Double = Me.statsbytecounter / secondfactor
   Dim framefraterate As Double = Me.statsfpscounter / secondfactor

   framebyterate = 8 * framebyterate / (1024 * 1024)

   statsstring &= Converter.ToString(Me.nativewidth) & " x " & Converter.ToString(Me.nativeheight) & " " & fastformat(framebyterate, 3) & " Mbit/s" & " FPS " & fastformat(framefraterate, 2)

  End If

  Me.SetCaptionTextRight(statsstring)

 End Sub

 ''' <summary>
 ''' Scales to an integer, pads to at least one digit before the point and inserts it: 1.2345 with 3
 ''' places gives 1234 and 1.234, and 0.05 gives 0050 and 0.050. CInt rounds halves to even.
 ''' </summary>
 Private Function fastformat(ByVal number As Double, ByVal decplaces As Integer) As String

  Dim numberstring As String = Converter.ToString(CInt(number * 10 ^ decplaces)).PadLeft(1 + decplaces, CChar("0"))
  Return numberstring.Insert(numberstring.Length - decplaces, ".")

 End Function

#End Region

#Region " Render "

 ''' <summary>
 ''' Records the timestamp and liveness used by RefreshSync and livetimer_Tick, renders the sample,
 ''' then for MJPEG samples on metadata devices pulls a MetaVideoInfo out of a JPEG comment.
 ''' </summary>
 Private Sub rendervideosamplecore(ByVal sample As MediaSample, ByVal userdata As Object)

  Me.currentreceivetimestamp = sample.absolutetimestamp
  Me.livestatus = 1
  ' With PTZ permission samples are marked actionignore; debug flag 0 clears that mark again.
  If (Me.permissionset And 1) = 1 Then sample.actionignore = True
  If Me.debugflags(0) Then sample.actionignore = False

  Me.RenderSample(sample)

  '--- Render motioninfo
  Dim pos As Integer
  Dim ln As Integer
  If Me.videoinfoflag AndAlso sample.videosubtype = 1 Then
   ' JPEG data starts 28 bytes into the buffer; ln above -1 means a matching comment was found,
   ' and the info payload starts 4 bytes after pos.
   Me.jpeghelper.SetData(sample.samplebuffer, 28, sample.mediasize - 28)
   Me.jpeghelper.ReadComment(&HA0A0A0B, pos, ln)
   If ln > -1 Then
    Dim newinfo As MetaVideoInfo = MetaVideoInfo.FromData(sample.samplebuffer, pos + 4, ln - 4)
    If newinfo IsNot Nothing Then
     newinfo.SetContext(Me.viewerservercontext, Me.viewerdeviceid)
     newinfo.SetTime(Me.viewerstreamtype < 2, sample.absolutetimestamp)
     Me.processvideoinfo(newinfo)
    End If
   End If
  End If

 End Sub

 ''' <summary>
 ''' Throttles CPU overlay rendering: empty data always goes through, non-empty data is dropped
 ''' while a posted render is pending or within METABLENDGAPTIME of the last one. The posted render
 ''' discards data from another scene or after close, and clears the pending flag on every path.
 ''' </summary>
 Private Sub objectdatahandlercpu(ByVal data As ObjectData)

  Dim renderdata As Boolean = True

  If Not data.isempty Then
   If Me.metablendcpuflag Then
    renderdata = False
   Else
    If ats.globaltimer.GetRelativeTimeStamp - Me.metablendtimestamp < METABLENDGAPTIME Then
     renderdata = False
    End If
   End If
  End If

  If renderdata Then
   Me.metablendcpuflag = True
   Me.BeginInvoke(Sub()
                   If Me.objectsceneid <> data.sceneid OrElse Me.mediastatusproperty < 1 Then
                    Me.metablendcpuflag = False
                    Return
                   End If
                   Me.objectdata = data
                   If Me.isvideovisiblecore Then Me.renderobjectdatacorecpu(data)
                   Me.metablendtimestamp = ats.globaltimer.GetRelativeTimeStamp
                   Me.metablendcpuflag = False
                  End Sub)
  End If

 End Sub

 ''' <summary>
 ''' Stores the newest data for the GPU path between a wait on metablendhandle and its Set, and
 ''' raises metablendgpuflag. When the data being replaced had forcecpu set, the CPU overlay is
 ''' cleared on the control's thread while media is open.
 ''' </summary>
 Private Sub objectdatahandlergpu(data As ObjectData)

  Me.metablendhandle.WaitOne()

  If objectdata?.forcecpu Then
   Me.BeginInvoke(Sub()
                   If Me.mediastatusproperty > 0 Then Me.clearobjectdatacorecpu(False)
                  End Sub)
  End If

  objectdata = data
  Me.metablendgpuflag = True

  Me.metablendhandle.Set()

 End Sub

#End Region

#Region " Play"

 Public Sub PlayAudio()

  Me.playaudioflag = True

 End Sub

 Public Sub MuteAudio()

  Me.playaudioflag = False

 End Sub

 ''' <summary>
 ''' Direction and speed only reach a replay cache; live and direct playback ignore them.
 ''' </summary>
 Public Sub SetMediaDirection(ByVal direction As Integer, ByVal pause As Boolean)

  If Me.replaycache IsNot Nothing Then Me.replaycache.SetDirection(direction, pause)

 End Sub

 Public Sub SetMediaSpeed(ByVal numerator As Integer, ByVal denominator As Integer)

  If Me.replaycache IsNot Nothing Then Me.replaycache.SetSpeed(numerator, denominator)

 End Sub

#End Region

#Region " Live in sync "

 ''' <summary>
 ''' Shown only while receiving and outside record mode, where RefreshSync drives the indicator
 ''' instead.
 ''' </summary>
 Private Sub liveinsynchandler()

  If Me.mediastatusproperty >= 2 AndAlso Not Me.recordmode Then
   Me.SetIndicator(0, ats.indicatorcolorsinsync)
   Me.HideVideoText()
  End If

 End Sub

 ''' <summary>
 ''' Resets liveinsync so the next video sample posts liveinsynchandler again; the no-video message
 ''' follows the local setting, or the video-wall setting when video wall is on.
 ''' </summary>
 Private Sub liveoutofsynchandler()

  If Me.mediastatusproperty >= 2 AndAlso Not Me.recordmode Then
   Me.liveinsyncproperty = 0
   Me.ResetIndicator(0)
   If ats.maincontext.videowall = 0 Then
    If ats.atslocal.videonomessage = 1 Then
     Me.ShowVideoText(Me.getvideonomessagetext)
    End If
   Else
    If ats.videowallnomessage = 1 Then
     Me.ShowVideoText(Me.getvideonomessagetext)
    End If
   End If
  End If

 End Sub

 ''' <summary>
 ''' Set to 1 per rendered sample and cleared each live timer tick.
 ''' </summary>
 Private livestatus As Integer
 ''' <summary>
 ''' A full tick without a rendered sample while in sync counts as out of sync.
 ''' </summary>
 Private Sub livetimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles livetimer.Tick

  If Me.liveinsyncproperty = 1 AndAlso Me.livestatus = 0 Then Me.liveoutofsynchandler()
  Me.livestatus = 0

 End Sub

 ''' <summary>
 ''' Returns -1 outside record mode, for timestamp 0 or for non-video content; otherwise the
 ''' absolute gap to the last received sample, setting the indicator when it is at most
 ''' MEDIASYNCINTERVAL. Example: 100000000 against 70000000 gives 30000000, in sync.
 ''' </summary>
 Public Function RefreshSync(timestamp As Long) As Long

  If Not Me.recordmode OrElse timestamp = 0 OrElse Me.viewercontent > 0 Then Return -1

  Dim synctime As Long = Math.Abs(timestamp - Me.currentreceivetimestamp)

  If synctime <= MEDIASYNCINTERVAL Then
   Me.SetIndicator(0, ats.indicatorcolorsinsync)
  Else
   Me.ResetIndicator(0)
  End If

  Return synctime

 End Function

#End Region

#Region " Statistics "

 Private statsstatus As Boolean
 ''' <summary>
 ''' Ignored while no media is open; --- stands until the next stats tick fills in the numbers.
 ''' </summary>
 Public Sub DisplayStats(ByVal status As Boolean)

  If Me.mediastatusproperty >= 1 Then
   Me.statsstatus = status
   Me.SetCaptionTextRight(If(Me.statsstatus, "---", ""))
  End If

 End Sub

#End Region

#Region " Implementation "

 ''' <summary>
 ''' Object data goes through whichever cache is open so it is timed with the video, and the replay
 ''' cache also takes the lock interval; without a cache it goes straight to the CPU or GPU handler.
 ''' Ignored when no media is open.
 ''' </summary>
 Public Sub RenderObjectData(data As ObjectData, Optional lockinterval As Integer = 0)

  If Me.mediastatusproperty >= 1 Then
   If Me.livecache IsNot Nothing Then
    Me.livecache.InsertObjectData(data)
   ElseIf Me.replaycache IsNot Nothing Then
    Me.replaycache.InsertObjectData(data, lockinterval)
   Else
    Me.mediacacheobjectdatahandler(data)
   End If
  End If

 End Sub

 Private Sub mediacachevideosamplehandler(ByVal sample As MediaSample)

  Me.rendervideosamplecore(sample, Nothing)

 End Sub

 Private Sub mediacacheobjectdatahandler(ByVal data As ObjectData)

  ' The CPU path is used when GPU rendering of metadata is off or the data asks for it.
  If Me.viewermetagpurender = 0 OrElse data.forcecpu Then
   Me.objectdatahandlercpu(data)
  Else
   Me.objectdatahandlergpu(data)
  End If

 End Sub

 ''' <summary>
 ''' Clears pending data in both caches and both overlays.
 ''' </summary>
 Public Sub ClearObjectData()

  If Me.livecache IsNot Nothing Then Me.livecache.ClearObjectData()
  If Me.replaycache IsNot Nothing Then Me.replaycache.ClearObjectData()
  Me.clearobjectdatacorecpu(True)
  Me.clearobjectdatacoregpu(True)

 End Sub

#End Region

#Region " PTZ Implementation "

 ''' <summary>
 ''' Last PTZ values sent; handlers compare against them or zero them when a move stops, and
 ''' closemediacore resets them.
 ''' </summary>
 Private ptzmouseflag As Boolean
 Private ptzpanvalue As Integer
 Private ptztiltvalue As Integer
 Private ptzzoomvalue As Integer
 Private ptzkeyflag As Boolean

#End Region

#Region " Remote Control "

 Private remotecontrol As Boolean
 ''' <summary>
 ''' Sends remotecontrol with the device id, the input kind (M mouse, K key) and four integers;
 ''' mouse positions are already scaled to 0..65535.
 ''' </summary>
 Private Sub sendremotecontrolcommand(ByVal input As String, ByVal param1 As Integer, ByVal param2 As Integer, ByVal param3 As Integer, ByVal param4 As Integer)

  Me.vieweradmincontext.servercommanders(Me.vieweruseservercontext).SendCommand(New String() {"remotecontrol", Converter.ToString(Me.viewerdeviceid), input, Converter.ToString(param1), Converter.ToString(param2), Converter.ToString(param3), Converter.ToString(param4)}, 0, -2, False, 0, Nothing)

 End Sub

 Private Function mouserelx(ByVal x As Integer) As Integer

  ' Maps x to 0..65535 across the surface width and clamps: x 320 on width 640 gives 32767.5,
  ' which CInt rounds to 32768.
  Dim pos As Integer = CInt((x / Me.DIBSurface.Width) * 65535)
  If pos < 0 Then
   pos = 0
  ElseIf pos > 65535 Then
   pos = 65535
  End If

  Return pos

 End Function

 Private Function mouserely(ByVal y As Integer) As Integer

  ' Same scaling for y against the surface height.
  Dim pos As Integer = CInt((y / Me.DIBSurface.Height) * 65535)
  If pos < 0 Then
   pos = 0
  ElseIf pos > 65535 Then
   pos = 65535
  End If

  Return pos

 End Function

#End Region

#Region " Processing "

 Private videoinfoflag As Boolean
 Private videoinfocurrent As MetaVideoInfo
 ''' <summary>
 ''' Cursor info is handled alone; GPS info raises LocationUpdated only when IsDifferentFrom with
 ''' argument 1 reports a change from the last info raised.
 ''' </summary>
 Private Sub processvideoinfo(ByVal videoinfo As MetaVideoInfo)

  '--- Process cursor information.
  If videoinfo.containscursorinfo Then
   Me.processcursorinfo(videoinfo.cursorinfo)
   Return
  End If

  '--- Process GPS information.
  If videoinfo.containsgpsinfo AndAlso videoinfo.IsDifferentFrom(Me.videoinfocurrent, 1) Then
   Me.videoinfocurrent = videoinfo
   RaiseEvent LocationUpdated(Me, videoinfo)
  End If

 End Sub

 Private jpeghelper As New JPEGFormatHelper

 Private Sub processcursorinfo(ByVal cursorinfo As MetaCursorInfo)

  If Me.remotecontrol = False Then Return

  ' Cursor codes are 1-based into remotecursors, so 1 is Arrow and 14 WaitCursor. The posted
  ' change checks remotecontrol again because it may be turned off in between.
  Dim newcursor As Cursor = Me.remotecursors(CInt(cursorinfo.cursor) - 1)

  If DIBSurface.Cursor <> newcursor Then
   Me.BeginInvoke(Sub()
                   If Me.remotecontrol Then
                    DIBSurface.Cursor = newcursor
                    DShowSurface.Cursor = newcursor
                   End If
                  End Sub)
  End If

 End Sub

 Private remotecursors As Cursor() = {Cursors.Arrow, Cursors.IBeam, Cursors.Hand, _
                                     Cursors.SizeAll, Cursors.SizeNS, Cursors.SizeWE, Cursors.SizeNESW, Cursors.SizeNWSE, Cursors.AppStarting, _
                                     Cursors.Cross, Cursors.Help, Cursors.No, Cursors.UpArrow, Cursors.WaitCursor}

#End Region

 Public Sub ActivateRemoteControl(ByVal active As Boolean)

  Me.remotecontrol = active
  ' Turning remote control on resets digital zoom; turning it off leaves zoom as it is.
  If active Then Me.ResetDigitalZoom()

 End Sub

 ''' <summary>
 ''' Seek state: startsyncid is the id handed out by StartSync (0 before any), stopsyncid equals it
 ''' until StopSync clears it, samplesyncid is the id in effect in the stream and synccount counts
 ''' matching samples.
 ''' </summary>
 Private startsyncid As Integer
 Private stopsyncid As Integer
 Private samplesyncid As Integer
 Private synccount As Integer

 Public Function StartSync() As Integer

  ' Wraps from Integer.MaxValue back to 1 and never to 0, because 0 means no sync search in
  ' mediareceiversamplehandler.
  Me.startsyncid = If(Me.startsyncid < Integer.MaxValue, Me.startsyncid + 1, 1)
  Me.stopsyncid = Me.startsyncid
  Me.samplesyncid = 0
  Me.synccount = 0
  Me.currentrendertimestamp = 0

  Return Me.startsyncid

 End Function

 Public Sub StopSync()

  ' Clearing stopsyncid makes pending Seeked checks do nothing; samples are still filtered by
  ' startsyncid.
  Me.stopsyncid = 0

 End Sub

#Region "UI Events"

 Protected Overrides Function mouseleavehandler(ByVal source As Integer) As Boolean

  If MyBase.mouseleavehandler(source) Then Return True

  ' If the pointer leaves during a PTZ drag, the move is stopped with zero pan and tilt from
  ' source 1.
  If Me.ptzactive Then

   If Me.ptzmouseflag Then
    Me.ptzmouseflag = False
    Me.ptzpanvalue = 0
    Me.ptztiltvalue = 0
    RaiseEvent PTZPanTilt(0, 0, 1)
   End If

  End If

  Return False

 End Function

 Protected Overrides Function mouseleftdownhandler(ByVal source As Integer, ByVal x As Integer, ByVal y As Integer) As Boolean

  ' Remote control sends the button code and skips base and PTZ handling. Otherwise a left press
  ' starts a PTZ drag and sends the first pan and tilt at once.
  If Me.remotecontrol Then
   Me.sendremotecontrolcommand("M", 1, Me.mouserelx(x), Me.mouserely(y), 0)
   Return False
  End If

  If MyBase.mouseleftdownhandler(source, x, y) Then Return True

  If Me.ptzactive Then
   Me.ptzmouseflag = True
  End If
  Me.mousemovehandler(source, x, y)

  Return False

 End Function

 Protected Overrides Function mouseleftuphandler(ByVal source As Integer, ByVal x As Integer, ByVal y As Integer) As Boolean

  If Me.remotecontrol Then
   Me.sendremotecontrolcommand("M", 17, Me.mouserelx(x), Me.mouserely(y), 0)
   Return False
  End If

  If MyBase.mouseleftuphandler(source, x, y) Then Return True

  If Me.ptzactive Then

   ' Release ends a PTZ drag with zero pan and tilt.
   If Me.ptzmouseflag Then
    Me.ptzmouseflag = False
    Me.ptzpanvalue = 0
    Me.ptztiltvalue = 0
    RaiseEvent PTZPanTilt(0, 0, 1)
   End If

  End If

  Return False

 End Function

 Protected Overrides Function mouserightdownhandler(ByVal source As Integer, ByVal x As Integer, ByVal y As Integer) As Boolean

  ' Remote control codes: 1, 2 and 3 press left, right and middle, 17, 18 and 19 release them, 0
  ' is a move and 5 the wheel.
  If Me.remotecontrol Then
   Me.sendremotecontrolcommand("M", 2, Me.mouserelx(x), Me.mouserely(y), 0)
   Return False
  End If

  Return MyBase.mouserightdownhandler(source, x, y)

 End Function

 Protected Overrides Function mouserightuphandler(ByVal source As Integer, ByVal x As Integer, ByVal y As Integer) As Boolean

  If Me.remotecontrol Then
   Me.sendremotecontrolcommand("M", 18, Me.mouserelx(x), Me.mouserely(y), 0)
   Return False
  End If

  Return MyBase.mouserightuphandler(source, x, y)

 End Function

 Protected Overrides Function mousemiddledownhandler(ByVal source As Integer, ByVal x As Integer, ByVal y As Integer) As Boolean

  If Me.remotecontrol Then
   Me.sendremotecontrolcommand("M", 3, Me.mouserelx(x), Me.mouserely(y), 0)
   Return False
  End If

  Return MyBase.mousemiddledownhandler(source, x, y)

 End Function

 Protected Overrides Function mousemiddleuphandler(ByVal source As Integer, ByVal x As Integer, ByVal y As Integer) As Boolean

  If Me.remotecontrol Then
   Me.sendremotecontrolcommand("M", 19, Me.mouserelx(x), Me.mouserely(y), 0)
   Return False
  End If

  Return MyBase.mousemiddleuphandler(source, x, y)

 End Function

 Protected Overrides Function mousemovehandler(ByVal source As Integer, ByVal x As Integer, ByVal y As Integer) As Boolean

  If Me.remotecontrol Then
   Me.sendremotecontrolcommand("M", 0, Me.mouserelx(x), Me.mouserely(y), 0)
   Return False
  End If

  If MyBase.mousemovehandler(source, x, y) Then Return True

  ' During a PTZ drag the pointer position becomes pan and tilt values, and PTZPanTilt is raised
  ' only when either changes.
  If Me.ptzmouseflag Then

   Dim panvalue As Integer = Me.getintervalvaluex(x)
   Dim tiltvalue As Integer = Me.getintervalvaluey(y)

   If panvalue <> Me.ptzpanvalue OrElse tiltvalue <> Me.ptztiltvalue Then
    Me.ptzpanvalue = panvalue
    Me.ptztiltvalue = tiltvalue
    RaiseEvent PTZPanTilt(panvalue, tiltvalue, 1)
   End If

  End If

  Return False

 End Function

 Protected Overrides Function mousewheelhandler(ByVal source As Integer, ByVal wdelta As Integer, ByVal x As Integer, ByVal y As Integer) As Boolean

  If Me.remotecontrol Then
   If wdelta <> 0 Then Me.sendremotecontrolcommand("M", 5, Me.mouserelx(x), Me.mouserely(y), wdelta)
   Return False
  End If

  If MyBase.mousewheelhandler(source, wdelta, x, y) Then Return True

  ' Each wheel step sends a fixed zoom of +20 or -20 and arms the zoom timer to stop it after 3 ms
  ' per delta unit: a delta of 120 zooms for 360 ms, and a new step re-arms the timer.
  If Me.ptzactive AndAlso wdelta <> 0 Then

   If wdelta > 0 Then
    Me.ptzzoomvalue = 20
    RaiseEvent PTZZoom(20, 1)
   Else
    Me.ptzzoomvalue = -20
    RaiseEvent PTZZoom(-20, 1)
   End If

   If Me.zoomtimer IsNot Nothing Then
    Me.zoomtimer.Interval = Math.Abs(wdelta * 3)
    Me.zoomtimer.Enabled = True
   End If

  End If

  Return False

 End Function

 Protected Overrides Function keydownhandler(ByVal source As Integer, ByVal key As Keys) As Boolean

  ' Remote control forwards the key with 0 for down. In PTZ mode keys move by a step of 10: numpad
  ' keys (when enabled) give eight directions, NumPad7 panning -10 and tilting +10, arrows give
  ' four and Add and Subtract zoom. ptzkeyflag is set for any key, handled or not.
  If Me.remotecontrol Then
   Me.sendremotecontrolcommand("K", CInt(key), 0, 0, 0)
   Return False
  End If

  If MyBase.keydownhandler(source, key) Then Return True

  If Me.ptzactive = False Then Return False

  Dim handled As Boolean

  Dim ptzvalue As Integer = 10

  If Me.ptznumpad Then

   Select Case key

    Case Keys.NumPad7
     handled = True
     Me.ptzpanvalue = -ptzvalue
     Me.ptztiltvalue = ptzvalue
     RaiseEvent PTZPanTilt(-ptzvalue, ptzvalue, 3)

    Case Keys.NumPad8
     handled = True
     Me.ptzpanvalue = 0
     Me.ptztiltvalue = ptzvalue
     RaiseEvent PTZPanTilt(0, ptzvalue, 3)

    Case Keys.NumPad9
     handled = True
     Me.ptzpanvalue = ptzvalue
     Me.ptztiltvalue = ptzvalue
     RaiseEvent PTZPanTilt(ptzvalue, ptzvalue, 3)

    Case Keys.NumPad6
     handled = True
     Me.ptzpanvalue = ptzvalue
     Me.ptztiltvalue = 0
     RaiseEvent PTZPanTilt(ptzvalue, 0, 3)

    Case Keys.NumPad3
     handled = True
     Me.ptzpanvalue = ptzvalue
     Me.ptztiltvalue = -ptzvalue
     RaiseEvent PTZPanTilt(ptzvalue, -ptzvalue, 3)

    Case Keys.NumPad2
     handled = True
     Me.ptzpanvalue = 0
     Me.ptztiltvalue = -ptzvalue
     RaiseEvent PTZPanTilt(0, -ptzvalue, 3)

    Case Keys.NumPad1
     handled = True
     Me.ptzpanvalue = -ptzvalue
     Me.ptztiltvalue = -ptzvalue
     RaiseEvent PTZPanTilt(-ptzvalue, -ptzvalue, 3)

    Case Keys.NumPad4
     handled = True
     Me.ptzpanvalue = -ptzvalue
     Me.ptztiltvalue = 0
     RaiseEvent PTZPanTilt(-ptzvalue, 0, 3)

    Case Else

   End Select

  End If

  Select Case key

   Case Keys.Up
    handled = True
    Me.ptzpanvalue = 0
    Me.ptztiltvalue = ptzvalue
    RaiseEvent PTZPanTilt(0, ptzvalue, 3)

   Case Keys.Right
    handled = True
    Me.ptzpanvalue = ptzvalue
    Me.ptztiltvalue = 0
    RaiseEvent PTZPanTilt(ptzvalue, 0, 3)

   Case Keys.Down
    handled = True
    Me.ptzpanvalue = 0
    Me.ptztiltvalue = -ptzvalue
    RaiseEvent PTZPanTilt(0, -ptzvalue, 3)

   Case Keys.Left
    handled = True
    Me.ptzpanvalue = -ptzvalue
    Me.ptztiltvalue = 0
    RaiseEvent PTZPanTilt(-ptzvalue, 0, 3)

   Case Keys.Subtract
    handled = True
    Me.ptzzoomvalue = -ptzvalue
    RaiseEvent PTZZoom(-ptzvalue, 3)

   Case Keys.Add
    handled = True
    Me.ptzzoomvalue = ptzvalue
    RaiseEvent PTZZoom(ptzvalue, 3)

   Case Else

  End Select

  Me.ptzkeyflag = True

  Return handled

 End Function

 Protected Overrides Function keyuphandler(ByVal source As Integer, ByVal key As Keys) As Boolean

  ' Remote control forwards the key with 1 for up. Releasing any direction key zeroes both pan and
  ' tilt, so with two keys held, releasing one stops the whole move.
  If Me.remotecontrol Then
   Me.sendremotecontrolcommand("K", CInt(key), 1, 0, 0)
   Return False
  End If

  If MyBase.keyuphandler(source, key) Then Return True

  If Me.ptzactive = False Then Return False

  Dim handled As Boolean

  If Me.ptznumpad Then

   Select Case key

    Case Keys.NumPad1, Keys.NumPad2, Keys.NumPad3, Keys.NumPad4, Keys.NumPad6, Keys.NumPad7, Keys.NumPad8, Keys.NumPad9
     handled = True
     Me.ptzpanvalue = 0
     Me.ptztiltvalue = 0
     RaiseEvent PTZPanTilt(0, 0, 3)

    Case Else

   End Select

  End If

  Select Case key

   Case Keys.Left, Keys.Up, Keys.Right, Keys.Down
    handled = True
    Me.ptzpanvalue = 0
    Me.ptztiltvalue = 0
    RaiseEvent PTZPanTilt(0, 0, 3)

   Case Keys.Add, Keys.Subtract
    handled = True
    Me.ptzzoomvalue = 0
    RaiseEvent PTZZoom(0, 3)

  End Select

  Me.ptzkeyflag = False

  Return handled

 End Function

#End Region

#Region " Notify "

 ''' <summary>
 ''' Caption drag events are forwarded, the start carrying this tile's liveindex.
 ''' </summary>
 Private Sub dragstartedhandler()

  RaiseEvent DragStarted(Me.liveindex)

 End Sub

 Private Sub dragmovedhandler(ByVal screenpoint As Point)

  RaiseEvent DragMoved(screenpoint)

 End Sub

 Private Sub dragdroppedhandler(ByVal screenpoint As Point)

  RaiseEvent DragDropped(screenpoint)

 End Sub

#End Region

End Class
