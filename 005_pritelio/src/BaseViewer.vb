' A WinForms user control that shows one of three content kinds under an optional caption and
' footer: decoded video on one of two rendering surfaces (dibsurface or dshowsurface), a
' transaction text list, or a counter label. Open picks the content from a code and prepares the
' matching controls. RenderSample, called directly or from the background thread that
' RenderSampleAsync feeds, decrypts each sample when needed and hands it to the surface that
' matches its video subtype. When a keyframe brings a new frame size, checknativesize marshals
' nativesizehandler to the UI thread, and that handler relays out the surfaces, draw rectangles,
' digital zoom and metadata overlay. Mouse and key events from both surfaces go through
' overridable handler functions that draw or move rectangles and pan or zoom videosource, the
' cropped part of the frame that the zoom and overlay code share. Close increments closecontext so
' that UI callbacks queued during the previous session are dropped.
Imports System.Text
Imports DevExpress.XtraEditors

Public Class BaseViewer
    Inherits telmevia.SkinUserControl

#Region "Events"

    ''' <summary>
    ''' Raised by clicks on the caption, status label, counter, logo, footer, transaction list, the
    ''' control itself, and by a left button press on either video surface.
    ''' </summary>
    Public Event Click(ByVal sender As Object)
    ''' <summary>
    ''' Raised by a double-click on the caption, and also by a double-click on the video while the
    ''' caption is hidden, so the gesture still works without a caption.
    ''' </summary>
    Public Event CaptionDoubleClick(ByVal sender As Object)
    ''' <summary>
    ''' Raised by a double-click on either video surface.
    ''' </summary>
    Public Event VideoDoubleClick(ByVal sender As Object)
    ''' <summary>
    ''' Raised by a double-click on the logo, which is shown while no video, transactions or counter
    ''' are displayed.
    ''' </summary>
    Public Event EmptyDoubleClick(ByVal sender As Object)
    Public Event TransactDoubleClick(ByVal sender As Object)
    ''' <summary>
    ''' The point is in control coordinates: counterlabel_MouseDown adds the caption height when the
    ''' caption is visible, because the counter label sits below it.
    ''' </summary>
    Public Event CounterContextClick(ByVal sender As Object, ByVal p As Point)
    ''' <summary>
    ''' Relayed unchanged from the SnapshotProvided event of either video surface by
    ''' snapshothandler.
    ''' </summary>
    Public Event SnapshotProvided(ByVal data() As Byte, ByVal timestamp As Long)
    ''' <summary>
    ''' Relayed unchanged from the DecodedCallback event of either surface; StartDecodeCallbacks and
    ''' StopDecodeCallbacks switch those callbacks on and off on both surfaces.
    ''' </summary>
    Public Event DecodeCallback(ByVal bitmapdata() As Byte, ByVal bitmapdatasize As Integer, ByVal width As Integer, ByVal height As Integer, ByVal orientation As Integer, ByVal keyframe As Boolean)
    ''' <summary>
    ''' Carries the caller's key of the rectangle that was just selected, either by clicking inside
    ''' it or by resizing it.
    ''' </summary>
    Public Event DrawRectangleSelected(ByVal index As Integer)
    ''' <summary>
    ''' Raised after a drag moves a rectangle by a non-zero delta, and after any resize of a
    ''' rectangle.
    ''' </summary>
    Public Event DrawRectangleChanged(ByVal index As Integer)
    ''' <summary>
    ''' Raised on left button release after a direct draw, only when the drawn rectangle is at least
    ''' 3 by 3. The rectangle is in surface pixels, and the surface and native sizes come with it so
    ''' the receiver can scale it to frame coordinates.
    ''' </summary>
    Public Event DrawRectangleDirect(ByVal rectangle As Rectangle, ByVal basewidth As Integer, ByVal baseheight As Integer, ByVal nativewidth As Integer, ByVal nativeheight As Integer)
    ''' <summary>
    ''' Raised only while physicsmagnet is above zero, when a video size change has been handled or
    ''' when the transaction or counter surface is first shown.
    ''' </summary>
    Public Event HorizontalMagnet(ByVal sender As Object)
    ''' <summary>
    ''' Raised by nativesizehandler after the zoom reset and relayout for a new frame size, and
    ''' before AdoptVideoSize runs.
    ''' </summary>
    Public Event NativeSizeChanged(ByVal sender As Object)
    ''' <summary>
    ''' Carries the stored timestamp of the transaction line the user selected. Selections made by
    ''' RenderLoadTransaction do not raise it.
    ''' </summary>
    Public Event TransactionStepSelected(ByVal timestamp As Long)

#End Region

#Region "Enumerations"

    ''' <summary>
    ''' Selectors for SetVideoOption; each handled value maps to one of the protected videooption
    ''' fields.
    ''' </summary>
    Public Enum VIDEOOPTIONS As Integer
        VIDEOUPSAMPLE = 0
        VIDEOASPECTRATIO = 1
        VIDEODIGITALZOOM = 2
        VIDEOINITIALREFRESH = 3
        NONATIVERES = 4
        COMBINED = 5
    End Enum

    ''' <summary>DrawRelativeRange as the designer sets it: TOGGLE keeps absolute coordinates.</summary>
    Public Enum EDITMODE As Integer
        TOGGLE = 0
    End Enum

    ''' <summary>The stream type of OpenMedia for recorded video and audio (flags 1 and 2); types above 2 open no live stream, the viewer is connected as soon as its link is.</summary>
    Public Enum MEDIACONTENT As Integer
        VIDEOANDAUDIO = 3
    End Enum

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' When True, nativesizehandler calls AdoptVideoSize after each frame size change, so the
    ''' control resizes itself to the fitted video.
    ''' </summary>
    Public Property ShouldAdoptVideoSize As Boolean

    ''' <summary>
    ''' Set True at the end of Open and False at the end of Close; updatedencryptionstatus ignores
    ''' status updates while it is False.
    ''' </summary>
    Public ReadOnly Property IsOpen As Boolean

    'Keep separate caption and footer visibility flags
    Public Property CaptionVisible() As Boolean
        Get
            Return captionvisibleproperty
        End Get
        Set(ByVal value As Boolean)
            ' Showing the caption moves the surfaces and counter down by the caption height and
            ' shrinks them by the same amount, and hiding reverses this, so their bottom edges
            ' stay put. For example, with a 20 pixel caption a surface at Top 20 and Height 200
            ' becomes Top 0 and Height 220 when the caption is hidden.
            If value <> captionvisibleproperty Then
                captionvisibleproperty = value
                ' Suspends layout so the six position and size changes below are applied as one
                ' layout pass.
                SuspendLayout()
                maincaption.Visible = captionvisibleproperty
                dibsurface.Top += If(captionvisibleproperty, maincaption.Height, -maincaption.Height)
                dshowsurface.Top += If(captionvisibleproperty, maincaption.Height, -maincaption.Height)
                counterlabel.Top += If(captionvisibleproperty, maincaption.Height, -maincaption.Height)
                dibsurface.Height += If(captionvisibleproperty, -maincaption.Height, maincaption.Height)
                dshowsurface.Height += If(captionvisibleproperty, -maincaption.Height, maincaption.Height)
                counterlabel.Height += If(captionvisibleproperty, -maincaption.Height, maincaption.Height)
                ResumeLayout()
                Refresh()
            End If
        End Set
    End Property

    Public Property FooterVisible() As Boolean
        Get
            Return footervisibleproperty
        End Get
        Set(ByVal value As Boolean)
            ' The footer sits at the bottom, so only the heights change and the tops stay where
            ' they are.
            If value <> footervisibleproperty Then
                footervisibleproperty = value
                SuspendLayout()
                footerpanel.Visible = footervisibleproperty
                dibsurface.Height += If(footervisibleproperty, -footerpanel.Height, footerpanel.Height)
                dshowsurface.Height += If(footervisibleproperty, -footerpanel.Height, footerpanel.Height)
                counterlabel.Height += If(footervisibleproperty, -footerpanel.Height, footerpanel.Height)
                ResumeLayout()
                Refresh()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Read by the mouse handlers to decide whether rectangles can be selected and dragged.
    ''' drawcreaterectangle copies it into Enabled only when a rectangle is created, so a later
    ''' change does not reach existing rectangles.
    ''' </summary>
    Public Property DrawCanEdit() As Boolean
        Get
            Return drawcaneditproperty
        End Get
        Set(ByVal value As Boolean)
            drawcaneditproperty = value
        End Set
    End Property

    ''' <summary>
    ''' When above zero, drawcreaterectangle passes it to SetRelativeRange on each new rectangle;
    ''' rectangles that end up with rangetype 2 are then skipped when absolute ranges are set.
    ''' </summary>
    Public Property DrawRelativeRange() As Integer
        Get
            Return drawrelativerangeproperty
        End Get
        Set(ByVal value As Integer)
            drawrelativerangeproperty = value
        End Set
    End Property

#End Region

#Region "Base Properties"

    Public userlong1 As Long

    ''' <summary>
    ''' Frame size of the last keyframe accepted by checknativesize; reset to zero by Close. Layout,
    ''' zoom and rectangle scaling all work in these native pixel units.
    ''' </summary>
    Protected nativewidth As Integer
    Protected nativeheight As Integer
    ''' <summary>
    ''' 0 until a keyframe with a usable size arrives, then 1. Most layout, zoom and rectangle code
    ''' returns early or skips work while it is 0.
    ''' </summary>
    Protected nativesizeflag As Integer
    Protected videooptionupsample As Boolean = False
    Protected videooptionaspectratio As Boolean = True
    Protected videooptiondigitalzoom As Boolean = True
    Protected videooptioninitialrefresh As Boolean = False
    ''' <summary>
    ''' -1 means no sample has been seen. RenderSample posts an indicator update whenever an
    ''' incoming sample's status differs from this value, and updatedencryptionstatus ignores -1.
    ''' </summary>
    Protected securitydecryptionstatus As Integer = -1
    Protected securitycertpolicy As Integer
    ''' <summary>
    ''' True while a video surface has been made visible by initvideocontext; the CPU overlay
    ''' refresh and RefreshSurface only act while it is set.
    ''' </summary>
    Protected isvideovisiblecore As Boolean
    Protected istransactionvisiblecore As Boolean
    Protected iscountervisiblecore As Boolean
    ''' <summary>
    ''' Content code passed to Open: 0 video, 1 transactions, 2 counter. Open, CalculateVideoSize
    ''' and TransactionSnapshot branch on it.
    ''' </summary>
    Protected viewercontent As Integer
    ''' <summary>
    ''' 0 means metadata is drawn on the CPU overlay and the dshowsurface blend callback returns at
    ''' once; any other value lets that callback supply a blend bitmap.
    ''' </summary>
    Protected viewermetagpurender As Integer
    Protected transactionplaintext As String
    Protected transactiondisplaytext As String
    Protected showlogoproperty As Boolean = True
    Protected showinfoproperty As Boolean = True
    Protected vieweradmincontext As atsobservercommon.MasterAdminContext
    Protected viewerservercontext As Short
    Protected viewerdeviceid As Short
    Protected vieweruseservercontext As Short
    Protected objectdata As atscommon.ObjectData
    Protected metablendcpuflag As Boolean
    Protected metablendgpuflag As Boolean
    Protected metablendtimestamp As Long
    ''' <summary>
    ''' Canvas of the GPU blend path; it exists exactly while metablendsize is non-empty, and
    ''' freemetablendobjects relies on that pairing.
    ''' </summary>
    Protected metablendbitmap As Bitmap
    Protected metablendsize As Size
    Protected metablendcpugraphics As Graphics
    Protected metablendgpugraphics As Graphics
    ''' <summary>
    ''' Starts signalled so the first WaitOne passes. It acts as a lock around objectdata and
    ''' metablendgpuflag between clearobjectdatacoregpu and dshowsurface_MetaBlendBitmap, so each
    ''' WaitOne must be followed by Set or the next wait blocks for good.
    ''' </summary>
    Protected metablendhandle As New Threading.AutoResetEvent(True)
    ''' <summary>
    ''' Subtype of the last accepted keyframe. Subtype 1 is the MJPEG path, which goes to dibsurface
    ''' or, when GPU JPEG is in use, to dshowsurface; subtypes 11, 21, 30 and 40 always use
    ''' dshowsurface.
    ''' </summary>
    Protected currentvideosubtype As Short
    Protected currentreceivetimestamp As Long
    ''' <summary>
    ''' Absolute timestamp of the last sample handed to a surface. It is reset to 0 when a sample
    ''' cannot be decrypted or its JPEG size cannot be read, which DisplayTime shows as an empty
    ''' caption.
    ''' </summary>
    Protected currentrendertimestamp As Long
    ''' <summary>
    ''' Above zero, wheel zoom and panning are sent to the surfaces' dewarp position instead of
    ''' cropping videosource, and the CPU overlay is hidden.
    ''' </summary>
    Protected dewarpcomposition As Integer
    ''' <summary>
    ''' Four flags with indices 0 to 3; index 1 gives each tracked object ID a random color in the
    ''' CPU overlay.
    ''' </summary>
    Protected debugflags(3) As Boolean

#End Region

#Region "Private Properties"

    ''' <summary>
    ''' Fraction of the source size changed by one full wheel step of 120: zooming in keeps 90
    ''' percent of the width and height, zooming out divides them by 0.9.
    ''' </summary>
    Private Const DIGITALFACTOR As Double = 0.1
    ''' <summary>
    ''' Interval in milliseconds of digitaltimer, which pans the view while the left button is held
    ''' down.
    ''' </summary>
    Private Const DIGITALSPEED As Integer = 30
    Private Const DEWARPZOOMMULTIPLIER As Integer = 2
    Private Const DEWARPMOVEMULTIPLIER As Single = 0.25
    ''' <summary>
    ''' Full scale of the relative coordinates used by SetDigitalZoom and inflateforautozoom;
    ''' makeabsolute maps 0 to COORBASE onto 0 to the native size.
    ''' </summary>
    Private Const COORBASE As Integer = 100000
    Private captionvisibleproperty As Boolean
    Private footervisibleproperty As Boolean
    Private drawcaneditproperty As Boolean
    Private drawrelativerangeproperty As Integer
    ''' <summary>
    ''' Part of the native frame that is currently shown. Digital zoom shrinks it, panning moves it,
    ''' and it is Empty after Close.
    ''' </summary>
    Private videosource As Rectangle
    Private mjpegopen As Boolean
    Private mpegopen As Boolean
    Private transactopen As Boolean
    Private counteropen As Boolean
    ''' <summary>
    ''' Rectangles keyed by the caller's index. The direct draw preview always uses key 0, so it
    ''' replaces any caller rectangle with that key.
    ''' </summary>
    Private drawrectangles As New Dictionary(Of Integer, lanradex.OverRectangle)
    Private drawmodeactive As Boolean
    ''' <summary>
    ''' Key of the rectangle drawn in red as selected, or -1 when none is selected.
    ''' </summary>
    Private drawselectedrectangle As Integer = -1
    ''' <summary>
    ''' Key of the rectangle being dragged between left button press and release, or -1.
    ''' </summary>
    Private drawmoverectangle As Integer = -1
    Private drawx As Integer
    Private drawy As Integer
    ''' <summary>
    ''' drawdirectmode enables drawing a new rectangle by dragging; drawdirectflag is True only
    ''' between the left button press and release of such a drag.
    ''' </summary>
    Private drawdirectmode As Boolean
    Private drawdirectflag As Boolean
    Private drawdirectstartx As Integer
    Private drawdirectstarty As Integer
    Private drawdirectlastx As Integer
    Private drawdirectlasty As Integer
    ''' <summary>
    ''' True while the left button holds digital panning active; cleared on left button release or
    ''' when the mouse leaves.
    ''' </summary>
    Private digitalmouseflag As Boolean
    ''' <summary>
    ''' Pan and tilt steps range from -20 to 20 by mouse distance from the surface center; the
    ''' values are the matching offsets in native pixels applied on each timer tick.
    ''' </summary>
    Private digitalpanstep As Integer
    Private digitaltiltstep As Integer
    Private digitalpanvalue As Integer
    Private digitaltiltvalue As Integer
    Private digitalzoomvalue As Integer
    ''' <summary>
    ''' Upper limit on how many surface pixels one source pixel may cover; Open replaces the default
    ''' of 1.
    ''' </summary>
    Private digitalmaxzoomfactor As Integer = 1
    ''' <summary>
    ''' Surface pixels per source pixel on each axis, used to turn pan steps into native pixel
    ''' offsets.
    ''' </summary>
    Private digitalzoomfactorx As Double
    Private digitalzoomfactory As Double
    Private decodecallbackflag As Boolean
    ''' <summary>
    ''' A single slot handed from RenderSampleAsync to the rendering thread; a new call before the
    ''' thread takes the sample replaces it.
    ''' </summary>
    Private renderasyncsample As atscommon.MediaSample
    Private renderworkhandle As Threading.AutoResetEvent
    Private renderdonehandle As Threading.ManualResetEvent
    Private renderthread As Threading.Thread
    Private rendercloseflag As Boolean
    ''' <summary>
    ''' Passed to FitVideoArea to place the fitted video inside the available area; ResetPhysics
    ''' restores 5.
    ''' </summary>
    Private physicsgravity As Integer = 5
    Private physicsmagnet As Integer
    Private transactionid As Long
    ''' <summary>
    ''' Only its length is compared by RenderLoadTransaction to decide whether a reload is needed.
    ''' </summary>
    Private transactionlinedata As String = ""
    ''' <summary>
    ''' One entry per transaction line after the two header rows, so list item i has its timestamp
    ''' at index i - 2.
    ''' </summary>
    Private transactiontimestamplist As New List(Of Long)
    Private transactionposition As Integer
    ''' <summary>
    ''' True while RenderLoadTransaction sets the selection, so transactionlist_SelectedIndexChanged
    ''' does not report it as a user choice.
    ''' </summary>
    Private transactionautoselect As Boolean
    Private aeskey128() As Byte
    Private aeskey192() As Byte
    Private aeskey256() As Byte
    Private decryptor As atscomm.MainCrypt
    Private jpeghelper As New atscommon.JPEGFormatHelper
    ''' <summary>
    ''' True when MJPEG frames are decoded by dshowsurface instead of dibsurface; decided when an
    ''' MJPEG stream starts.
    ''' </summary>
    Private jpeggpuused As Boolean
    ''' <summary>
    ''' False forces the next MJPEG sample to read its image size again and decide on GPU decoding;
    ''' checknativesize sets it to True.
    ''' </summary>
    Private jpegsurfaceset As Boolean
    ''' <summary>
    ''' Overlay control for CPU-drawn metadata, created on the first non-empty render and kept until
    ''' the control is disposed.
    ''' </summary>
    Private metaoverlay As Overlay
    ''' <summary>
    ''' True from the first SizeChanged of a resize burst until resizesuspendtimer fires; the CPU
    ''' overlay is not drawn during that time.
    ''' </summary>
    Private resizeflag As Boolean
    Private countervalue As String
    Private logoimagename As String
    Private cameratexton As Boolean
    Private cameratextseconds As Integer
    Private videotexton As Boolean
    ''' <summary>
    ''' Incremented by each Close. Callbacks posted with BeginInvoke capture it and do nothing if it
    ''' has changed before they run.
    ''' </summary>
    Private closecontext As Long
    ''' <summary>
    ''' Set by HideVideo. It keeps checknativesize from showing the video again until ShowVideo
    ''' clears it.
    ''' </summary>
    Private hidevideoflag As Boolean
    ''' <summary>
    ''' Set when an encrypted sample cannot be decrypted and the video is hidden; it makes the next
    ''' keyframe pass checknativesize again so the video is shown once decryption works.
    ''' </summary>
    Private hidecryptflag As Boolean
    ''' <summary>
    ''' One palette index per slot, from 0 to the palette length minus 1, filled randomly on first
    ''' use.
    ''' </summary>
    Private debugshufflecolors() As Byte
    ''' <summary>
    ''' RRGGBB hex strings read by colorfromhex; the 39 entries set the ID cycle length in
    ''' getcolorforid.
    ''' </summary>
    Private debugstringcolors() As String = {"990000", "994C00", "999900", "336600", "009900", "00994C",
                                             "009999", "004C99", "000099", "4C0099", "990099", "99004C", "404040",
                                             "FF0000", "FF8000", "FFFF00", "80FF00", "00FF00", "00FF80", "00FFFF",
                                             "0080FF", "0000FF", "7F00FF", "FF00FF", "FF007F", "808080",
                                             "FF6666", "FFB266", "FFFF66", "B2FF66", "66FF66", "66FFB2", "66FFFF",
                                             "66B2FF", "6666FF", "B266FF", "FF66FF", "FF66B2", "C0C0C0"}

#End Region

#Region "Constructor"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Configure the transaction list
        transactionlist.HotTrackItems = False
        ' A 6 point font is set here; transactionlist.ResetFontSize is called on every size
        ' change.
        transactionlist.Font = New Font("LM Mono Light Cond 10", 6, FontStyle.Regular, GraphicsUnit.Point)

    End Sub

#End Region

#Region "Public Interface"

    ''' <summary>
    ''' The index must be between 0 and 3, the bounds of debugflags.
    ''' </summary>
    Public Overloads Sub SetDebugFlag(index As Integer, value As Boolean)
        debugflags(index) = value
    End Sub

    ''' <summary>
    ''' Acts only when a frame size is known. The control takes the fitted surface width and the
    ''' surface height plus the visible caption and footer. For example, a 640x360 surface with a 20
    ''' pixel caption and a hidden footer gives a 640x380 control.
    ''' </summary>
    Public Sub AdoptVideoSize()
        If nativesizeflag = 1 Then
            Width = dibsurface.Width
            Height = dibsurface.Height + If(captionvisibleproperty, maincaption.Height, 0) + If(footervisibleproperty, footerpanel.Height, 0)
        End If
    End Sub

    Public Overloads Sub ShowLogo(show As Boolean)
        showlogoproperty = show
        ' The logo is replaced at once, since setlogoimage compares the image it stores with the
        ' one it needs.
        setlogoimage()
    End Sub

    Public Overloads Sub ShowInfo(show As Boolean)
        showinfoproperty = show
    End Sub

    Public Function GetRenderTimestamp() As Long
        Return currentrendertimestamp
    End Function

    ''' <summary>
    ''' The value is only stored; layout uses it on the next size change, or at once after
    ''' ApplyVideoOptions.
    ''' </summary>
    Public Overloads Sub SetVideoOption(videooption As VIDEOOPTIONS, value As Boolean)
        Select Case videooption
            Case VIDEOOPTIONS.VIDEOUPSAMPLE
                videooptionupsample = value
            Case VIDEOOPTIONS.VIDEOASPECTRATIO
                videooptionaspectratio = value
            Case VIDEOOPTIONS.VIDEODIGITALZOOM
                videooptiondigitalzoom = value
            Case VIDEOOPTIONS.VIDEOINITIALREFRESH
                videooptioninitialrefresh = value
        End Select
    End Sub

    Public Overloads Sub ApplyVideoOptions()
        sizechangedhandler()
    End Sub

    ''' <summary>
    ''' Clearing the flag and running nativesizehandler shows the surface again at the current frame
    ''' size without waiting for a keyframe.
    ''' </summary>
    Public Overloads Sub ShowVideo()
        hidevideoflag = False
        nativesizehandler()
    End Sub

    Public Overloads Sub HideVideo()
        hidevideoflag = True
        ' The hidden state lasts until ShowVideo, because checknativesize will not show the video
        ' while hidevideoflag is set.
        hidevideocore()
    End Sub

    Public Function IsVideoVisible() As Boolean
        Return isvideovisiblecore
    End Function

    Public Function GetContent() As Integer
        Return viewercontent
    End Function

    ''' <summary>
    ''' An empty key128 leaves decryptor as Nothing, so encrypted samples hide the video. Content 0
    ''' opens both surfaces, because which one shows is decided later by each sample's subtype.
    ''' </summary>
    Public Overloads Overridable Sub Open(key128() As Byte, key192() As Byte, key256() As Byte, content As Integer, metagpurender As Integer, Optional maxdigitalzoom As Integer = 0)

        'Set the keys
        If key128.Length > 0 Then decryptor = New atscomm.MainCrypt(key128, key192, key256)

        'Set the content and metadata render
        viewercontent = content
        viewermetagpurender = metagpurender

        ' A maxdigitalzoom of 0 takes the global maxdigitalzoom setting.
        digitalmaxzoomfactor = If(maxdigitalzoom = 0, atsobservercommon.galvefen.atslocal.maxdigitalzoom, maxdigitalzoom)

        'Initialize the active surface
        Select Case viewercontent
            Case 0

                openmjpegcore()
                openmpegcore()

            Case 1

                opentransactcore()

            Case 2

                opencountercore()

        End Select

        _IsOpen = True

        'Check for an empty transtype
        If transactionplaintext = "" Then
            ' When no header text was set, a localized default is used for the transaction list
            ' header.
            transactionplaintext = atsobservercommon.galvefen.GetText("LiveViewer", 30)
        End If

    End Sub

    ''' <summary>
    ''' Clearing jpegsurfaceset makes the next MJPEG sample decide GPU decoding again with the new
    ''' options.
    ''' </summary>
    Public Sub SetRenderingOptions(highfps As Integer, usegpu As Integer, threading As Boolean, Optional forcergb As Boolean = False)

        'MJPG surfaces
        jpegsurfaceset = False
        dibsurface.SetRenderingOptions(highfps, usegpu, threading, forcergb)
        dshowsurface.SetRenderingOptions(highfps, usegpu, threading, forcergb)

    End Sub

    Public Sub SetupDewarpEffect(lensprofiledata() As Single, tiltorientation As Integer, outputwidth As Integer, aspectratio As Integer)

        'MJPG surfaces
        dibsurface.SetupDewarpEffect(lensprofiledata, tiltorientation, outputwidth, aspectratio)
        ' Both surfaces get the setup because the one that shows video depends on the subtype of
        ' later samples.
        dshowsurface.SetupDewarpEffect(lensprofiledata, tiltorientation, outputwidth, aspectratio)

    End Sub

    Public Sub SetupDewarpComposition(composition As Integer)

        'Save the composition
        dewarpcomposition = composition

        'MJPG surfaces
        dibsurface.SetupDewarpComposition(composition)
        dshowsurface.SetupDewarpComposition(composition)

    End Sub

    ''' <summary>
    ''' Returns at once for composition 0 or an empty string. dewarpptz holds pan, tilt and zoom
    ''' separated by white space, for example "10 -5 2", and needs at least three tokens.
    ''' </summary>
    Public Sub SetInitialDewarpPosition(composition As Integer, dewarpptz As String)

        If composition = 0 OrElse dewarpptz = "" Then Return

        'Save the composition
        dewarpcomposition = composition

        'Parse the PTZ data
        Dim parseddata As String() = dewarpptz.Split()
        Dim parsedpan As Single = atscomm.Converter.ToSingle(parseddata(0))
        Dim parsedtilt As Single = atscomm.Converter.ToSingle(parseddata(1))
        Dim parsedzoom As Single = atscomm.Converter.ToSingle(parseddata(2))

        'Setup dewarped video
        dibsurface.SetInitialDewarpPosition(parsedpan, parsedtilt, parsedzoom)
        dshowsurface.SetInitialDewarpPosition(parsedpan, parsedtilt, parsedzoom)

    End Sub

    ''' <summary>
    ''' Returns False while no video size is known, when dewarp is off, or when no surface is
    ''' visible; otherwise the visible surface fills the three ByRef steps.
    ''' </summary>
    Public Function GetDewarpPosition(ByRef panstep As Single, ByRef tiltstep As Single, ByRef zoomstep As Single) As Boolean

        If nativesizeflag = 0 Then Return False

        If dewarpcomposition = 0 Then Return False

        If dibsurface.visiblecore Then

            dibsurface.GetDewarpPosition(panstep, tiltstep, zoomstep)
            Return True

        ElseIf dshowsurface.visiblecore Then

            dshowsurface.GetDewarpPosition(panstep, tiltstep, zoomstep)
            Return True

        Else
            Return False
        End If

    End Function

    Public Function GetNativeVideoSize() As Size
        Return New Size(nativewidth, nativeheight)
    End Function

    ''' <summary>
    ''' Only one surface is visible at a time, so at most one is refreshed.
    ''' </summary>
    Public Sub RefreshSurface()
        If isvideovisiblecore Then
            If dibsurface.visiblecore Then
                dibsurface.Refresh()
            ElseIf dshowsurface.visiblecore Then
                dshowsurface.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The timers stop first so no tick works on state that is being reset. The surfaces close only
    ''' if Open opened them, and the content flags are reset so the next Open starts clean.
    ''' </summary>
    Public Overridable Sub Close()

        'Disable the refresh timer
        refreshtimer.Enabled = False

        'Disable the resize suspend timer
        resizesuspendtimer.Enabled = False
        resizeflag = False

        'Clear the metablend objects
        clearobjectdatacorecpu(True)
        ' The GPU clear waits on metablendhandle and sets metablendgpuflag; both blend flags are
        ' then lowered so no pending blend survives the Close.
        clearobjectdatacoregpu(True)
        metablendcpuflag = False
        metablendgpuflag = False

        'Release the metablend resources
        freemetablendobjects()

        'Disable the decoder callback
        StopDecodeCallbacks()

        'Disable draw mode
        If drawmodeactive Then DrawRemoveAll()

        'Reset the active video surface
        If mjpegopen Then
            ' Closing the surface and clearing its visiblecore keeps RefreshSurface, VideoSnapshot
            ' and the zoom code from using it until the next Open.
            dibsurface.Close()
            dibsurface.Visible = False
            dibsurface.visiblecore = False
            mjpegopen = False
        End If
        If mpegopen Then
            dshowsurface.Close()
            dshowsurface.Visible = False
            dshowsurface.visiblecore = False
            mpegopen = False
        End If
        If transactopen Then
            resettransactions()
            transactionlist.Visible = False
            transactopen = False
        End If
        If counteropen Then
            resetcounter()
            counterlabel.Visible = False
            counteropen = False
        End If

        HideCameraText()
        HideVideoText()
        statuslabel.Visible = False
        ' With no content shown, the logo returns as the empty state.
        logoimagebox.Visible = True

        'Reset current stream properties
        isvideovisiblecore = False
        istransactionvisiblecore = False
        iscountervisiblecore = False
        nativewidth = 0
        nativeheight = 0
        ' Back to the no-size state, so the first keyframe after the next Open runs the full size
        ' handling.
        nativesizeflag = 0
        currentvideosubtype = 0
        currentreceivetimestamp = 0
        currentrendertimestamp = 0
        ' -1 makes the first sample of the next session post an indicator update.
        securitydecryptionstatus = -1
        securitycertpolicy = 0
        hidecryptflag = False
        dewarpcomposition = 0
        videosource = Rectangle.Empty

        'Stop the digital timer
        digitaltimer.Enabled = False

        jpeggpuused = False
        jpegsurfaceset = False

        'Reset the caption
        SetCaptionSymbol(atsobservercommon.galvefen.CHECKSYMBOL.GALVEFEN_SYMBOL_NONE)
        ' The caption symbol and texts are cleared so the previous session's time and title are
        ' not left on screen.
        SetCaptionText("")
        SetCaptionTextRight("")
        SetCaptionTextCenter("")
        maincaption.ResetAllIndicators()

        'Close decryption
        If decryptor IsNot Nothing Then decryptor.Close()
        ' A new decryptor is made only by Open with a non-empty key.
        decryptor = Nothing

        'Increment the close context
        closecontext += 1
        ' closecontext was just incremented, so any nativesizehandler or closevideocontext call
        ' queued before this Close finds a different value and does nothing.
        _IsOpen = False

    End Sub

    ''' <summary>
    ''' May run on the rendering thread, so UI work here is posted with BeginInvoke. An encrypted
    ''' sample with no usable decryptor hides the video and zeroes the render timestamp; a decrypted
    ''' one is passed on as plain. The frame then goes to the surface that matches its subtype, and
    ''' a keyframe with a known size goes to checknativesize.
    ''' </summary>
    Public Sub RenderSample(sample As atscommon.MediaSample)

        Dim blendsize As Size

        'Check for an empty sample buffer
        If sample.samplebuffer Is Nothing OrElse sample.encryptsize = 0 Then Exit Sub

        'Check for a change of decryption status
        If sample.encryptionstatus <> securitydecryptionstatus Then
            ' Posts the indicator update to the UI thread whenever the status changes, for example
            ' from 0 to encrypted.
            securitydecryptionstatus = sample.encryptionstatus
            BeginInvoke(Sub() updatedencryptionstatus(securitydecryptionstatus, securitycertpolicy))
        End If

        'Check for encryption
        If sample.encryptionstatus > 0 Then

            'Check if the sample can be decrypted
            If decryptor Is Nothing Then

                'Hide the video
                If hidecryptflag = False Then
                    ' The video is hidden once per failure streak; checknativesize clears
                    ' hidecryptflag on the next good keyframe and shows the video again.
                    hidecryptflag = True
                    hidevideocore()
                End If

                'Reset the timestamp
                currentrendertimestamp = 0

                'Insufficient decryption state
                Exit Sub

            Else

                'Decrypt the sample
                Dim decryptedsample() As Byte = decryptor.DecryptSampleData(sample.samplebuffer, sample.encryptsize, sample.datasize)

                'If the sample buffer is absent it indicates decoding failed.
                If decryptedsample Is Nothing Then

                    'Hide the video
                    If hidecryptflag = False Then
                        ' A decrypt failure is handled like a missing key: hide once, zero the
                        ' timestamp, skip the sample.
                        hidecryptflag = True
                        hidevideocore()
                    End If

                    'Reset the timestamp
                    currentrendertimestamp = 0

                    'Insufficient decryption state
                    Exit Sub

                Else
                    ' Marks the sample as plain so later stages treat the buffer as clear data,
                    ' and sets encryptsize to the plaintext length.
                    sample.encryptionstatus = 0
                    sample.samplebuffer = decryptedsample
                    sample.encryptsize = sample.datasize

                End If

            End If

        End If

        'Set the time of the current sample
        currentrendertimestamp = sample.absolutetimestamp

        'Check for frame manipulation
        If sample.IsAction Then sample.ApplyAction()

        'Check for MJPEG samples
        If sample.videosubtype = 1 Then

            ' The size probe runs when the MJPEG stream starts or after a switch from another
            ' subtype. The JPEG image size is read from offset 28 of the buffer.
            If jpegsurfaceset = False OrElse currentvideosubtype <> 1 Then
                jpeghelper.SetData(sample.samplebuffer, 28, sample.mediasize - 28)
                Dim imagesize As atscommon.IntSize = jpeghelper.ReadImageSize()
                ' GPU decoding is used only when the global gpujpeg setting is 1 and dshowsurface
                ' accepts the image size.
                jpeggpuused = (atsobservercommon.galvefen.atslocal.gpujpeg = 1 AndAlso dshowsurface.TryConfigureMJPG(imagesize.width, imagesize.height))
            End If

            If jpeggpuused = False Then

                ' blendsize goes to the render call; after it, a non-empty size lets a keyframe
                ' reach checknativesize.
                dibsurface.RenderMJPEGSample(sample, blendsize)

            Else

                ' On the GPU path the size is read again for each frame, so a change in JPEG size
                ' reaches checknativesize.
                jpeghelper.SetData(sample.samplebuffer, 28, sample.mediasize - 28)
                Dim imagesize As atscommon.IntSize = jpeghelper.ReadImageSize()
                If imagesize.width > 0 AndAlso imagesize.height > 0 Then
                    blendsize.Width = imagesize.width
                    blendsize.Height = imagesize.height
                    dshowsurface.RenderMPEGVideoSample(sample, blendsize)
                Else
                    ' A frame whose size cannot be read is dropped and the time display is
                    ' cleared.
                    currentrendertimestamp = 0
                    Exit Sub
                End If

            End If

        Else
            ' Every subtype other than 1 is decoded by dshowsurface.
            dshowsurface.RenderMPEGVideoSample(sample, blendsize)

        End If

        'Check for keyframe events
        If blendsize.Width > 0 AndAlso blendsize.Height > 0 Then
            ' Size changes are handled only on keyframes, so a new resolution takes effect at the
            ' first keyframe that has it.
            If sample.videokeyframe Then

                'Check for a video size change
                checknativesize(sample.videosubtype, blendsize)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Timestamp 0 means the current render time and -1 means clear the text. A non-zero value is a
    ''' UTC FILETIME shown in local time. With Near alignment the text gets a leading "|", which
    ''' GetCaptionText removes.
    ''' </summary>
    Public Sub DisplayTime(includedate As Boolean, align As StringAlignment, Optional timestamp As Long = 0)

        Dim displaydate As Date
        Dim dateformat As String

        'Check for timestamp indicators
        If timestamp = 0 Then
            timestamp = currentrendertimestamp
        ElseIf timestamp = -1 Then
            timestamp = 0
        End If

        'Empty the timestamp
        If timestamp = 0 Then
            ' A zero timestamp, for example before the first frame or after a decrypt failure,
            ' clears the caption slot for that alignment.
            If align = StringAlignment.Near Then
                SetCaptionText("")
            ElseIf align = StringAlignment.Far Then
                SetCaptionTextRight("")
            Else
                SetCaptionTextCenter("")
            End If
            Exit Sub
        End If

        'Display the current timestamp
        displaydate = Date.FromFileTimeUtc(timestamp).ToLocalTime()
        displaydate.RoundSecond()
        ' Without the date the caption reads like "14 : 05 : 09 . 32"; with it, like "3. 7. 2024
        ' 14 : 05 : 09 . 32".
        dateformat = If(includedate = False, "HH : mm : ss . ff", "d. M. yyyy HH : mm : ss . ff")
        If align = StringAlignment.Near Then
            SetCaptionText("|" & Format(displaydate, dateformat))
        ElseIf align = StringAlignment.Far Then
            SetCaptionTextRight(Format(displaydate, dateformat))
        Else
            SetCaptionTextCenter(Format(displaydate, dateformat))
        End If

    End Sub

    ''' <summary>
    ''' Needs StartRenderingThread first, because renderworkhandle is created there. The thread sets
    ''' donehandle after the sample is rendered; a second call before then replaces the pending
    ''' sample, and the two signals merge into one.
    ''' </summary>
    Public Sub RenderSampleAsync(sample As atscommon.MediaSample, donehandle As Threading.ManualResetEvent)
        renderasyncsample = sample
        renderdonehandle = donehandle
        renderworkhandle.Set()
    End Sub

    ''' <summary>
    ''' START clears the list and writes the header and a blank row, LINE appends a line and scrolls
    ''' to it, and STOP changes nothing. The list is made visible on the first call of any kind.
    ''' </summary>
    Public Overridable Sub RenderLiveTransaction(control As String, data As String)

        'Initialize the transaction surface on the first call
        If transactionlist.Visible = False Then inittransactioncontext()

        Select Case control
            Case "START"

                'Initialize the display text
                If transactiondisplaytext = "" Then
                    transactiondisplaytext = "    " & transactionplaintext
                End If

                'Clear the transaction list by resetting
                resettransactions()

                'Update the control data
                transactionlist.Items.Add(transactiondisplaytext)
                ' The blank row follows the header, so transaction lines always start at list
                ' index 2.
                transactionlist.Items.Add("")

            ' Live lines have no known time, so LINE stores 0 to keep transactiontimestamplist
            ' aligned with the list rows.
            Case "STOP"
                'Do nothing

            Case "LINE"

                'Add the transaction line to the control
                Dim index As Integer = transactionlist.Items.Add(data)

                'Save the line timestamp
                transactiontimestamplist.Add(0)

                'Set the selected index to the last transaction line
                transactionlist.TopIndex = index

        End Select

    End Sub

    ''' <summary>
    ''' The list is rebuilt only when the id or the length of the line data changes; otherwise only
    ''' the selected line moves. Lines are split on CRLF and times on commas, and each line takes
    ''' the time at the same index, so timedata needs at least as many entries as there are lines.
    ''' </summary>
    Public Overridable Sub RenderLoadTransaction(id As Long, linedata As String, timedata As String, position As Integer)

        'Initialize the transaction surface on the first call
        If transactionlist.Visible = False Then

            'Do not initialize the surface for empty transactions
            If id = 0 Then Exit Sub

            'Initialize the transaction surface
            inittransactioncontext()

        End If

        'Load the current transaction
        If id <> transactionid OrElse linedata.Length <> transactionlinedata.Length Then

            Dim transactionlines() As String = linedata.Split(New String() {ChrW(13) & ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
            Dim transactiontimes() As String = timedata.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)

            'Initialize the display text
            If transactiondisplaytext = "" Then
                transactiondisplaytext = "    " & transactionplaintext
            End If

            'Clear the transaction list by resetting
            resettransactions()

            ' Id 0 leaves the list cleared but keeps it visible.
            If id > 0 Then

                'Add the new transaction lines to the control
                transactionlist.Items.BeginUpdate()
                transactionlist.Items.Add(transactiondisplaytext)
                transactionlist.Items.Add("")
                For index As Integer = 0 To transactionlines.Length - 1
                    transactionlist.Items.Add(transactionlines(index))
                    transactiontimestamplist.Add(atscomm.Converter.ToLong(transactiontimes(index)))
                Next
                transactionlist.Items.EndUpdate()

            End If

            'Set the current status
            transactionid = id
            transactionlinedata = linedata

            'Reset the position
            transactionposition = -1

        End If

        'Show the selected transaction line when required
        If position > -1 AndAlso position <> transactionposition AndAlso position + 2 < transactionlist.Items.Count Then
            ' position counts transaction lines from 0 and the list has two header rows, so
            ' position 0 selects list item 2. The outer check requires that item to exist and the
            ' position to have changed.
            If position + 2 <> transactionlist.SelectedIndex Then
                ' Suppresses TransactionStepSelected while the code sets the selection.
                transactionautoselect = True
                transactionlist.SelectedIndex = position + 2
                transactionlist.TopIndex = position + 2
                transactionautoselect = False
            End If
            ' Stored so repeated calls with the same position leave a manual selection alone.
            transactionposition = position
        End If

    End Sub

    ''' <summary>
    ''' The first call makes the counter visible and hides the logo and status label.
    ''' </summary>
    Public Overridable Sub RenderCounter(value As String)

        'Initialize the counter surface on the first call
        If counterlabel.Visible = False Then initcountercontext()

        countervalue = value
        counterlabel.Text = countervalue

    End Sub

    ''' <summary>
    ''' A seconds value of 0 does nothing, and a negative value shows the text with no timer. With
    ''' waitforvideo set and no frame size yet, the text stays hidden until nativesizehandler shows
    ''' it, and that handler starts the timer then.
    ''' </summary>
    Public Sub ShowCameraText(text As String, seconds As Integer, waitforvideo As Boolean)

        'Do not display an empty text
        If seconds = 0 Then Return

        'Init variables
        cameratexton = True
        cameratextseconds = seconds

        'Draw the text
        cameratext.Text = text

        'Handle correct visibility
        Dim visibility As Boolean = True
        If waitforvideo AndAlso nativesizeflag = 0 Then visibility = False

        If visibility Then

            'Show the camera text
            cameratext.Visible = True

            'Hide the camera text after a certain number of seconds
            If seconds > 0 Then
                ' videotexttimer hides the text through HideCameraText when it fires, for example
                ' after 5000 ms for 5 seconds.
                videotexttimer.Interval = seconds * 1000
                videotexttimer.Enabled = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Only the first call sets the text; later calls are ignored until HideVideoText. Before a
    ''' frame size is known the text stays hidden, and nativesizehandler shows it when video
    ''' appears.
    ''' </summary>
    Public Sub ShowVideoText(text As String)
        If videotexton = False Then
            videotexton = True
            novideotext.Text = text
            If nativesizeflag = 1 Then novideotext.Visible = True
        End If
    End Sub

    Public Sub HideCameraText()
        cameratexton = False
        cameratextseconds = 0
        cameratext.Visible = False
        videotexttimer.Enabled = False
    End Sub

    Public Sub HideVideoText()
        If videotexton Then
            videotexton = False
            novideotext.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' A new wait handle is made on each start, so a thread stopped by StopRenderingThread cannot
    ''' be woken by the new one.
    ''' </summary>
    Public Sub StartRenderingThread()
        rendercloseflag = False
        renderworkhandle = New Threading.AutoResetEvent(False)
        renderthread = New Threading.Thread(AddressOf renderingthreadwork)
        renderthread.Start()
    End Sub

    ''' <summary>
    ''' The flag is set before the signal so the waiting thread wakes, sees it and leaves its loop;
    ''' Join then blocks until it has finished any sample it was rendering.
    ''' </summary>
    Public Sub StopRenderingThread()
        If renderthread Is Nothing Then Return
        rendercloseflag = True
        renderworkhandle.Set()
        renderthread.Join()
    End Sub

    Public Sub DrawSetDirectMode(active As Boolean)
        drawdirectmode = active
    End Sub

    ''' <summary>
    ''' Creates the rectangle on the first use of an index and reuses it afterwards. A new rectangle
    ''' is shown only once a frame size is known; before that, nativesizehandler shows it when video
    ''' appears.
    ''' </summary>
    Public Sub DrawUpdateRectangle(index As Integer, rectangle As Rectangle, color As Color)

        Dim overrectangle As lanradex.OverRectangle

        'Check if the rectangle already exists
        If drawrectangles.ContainsKey(index) = False Then
            'Add a new rectangle
            overrectangle = drawcreaterectangle(index, color)
            drawrectangles.Add(index, overrectangle)
        Else
            'Existing rectangle
            overrectangle = drawrectangles.Item(index)
        End If

        'Set the draw mode active flag
        drawmodeactive = True

        'Update the rectangle
        overrectangle.SetRectangle(rectangle)

        'Show the rectangle
        If nativesizeflag = 1 Then overrectangle.Visible = True

    End Sub

    ''' <summary>
    ''' Also True for key 0 while a direct draw preview is on screen.
    ''' </summary>
    Public Function DrawContainsRectangle(index As Integer) As Boolean
        Return drawrectangles.ContainsKey(index)
    End Function

    Public Function DrawGetRectangle(index As Integer) As Rectangle
        If drawrectangles.ContainsKey(index) Then
            Return drawrectangles.Item(index).GetRectangle()
        Else
            Return Rectangle.Empty
        End If
    End Function

    ''' <summary>
    ''' Returns True only when the key existed; otherwise the function keeps its default value
    ''' False. The resize handler is removed before Dispose so the disposed control is not
    ''' referenced from here.
    ''' </summary>
    Public Function DrawRemoveRectangle(index As Integer) As Boolean

        'Check if the rectangle exists
        If drawrectangles.ContainsKey(index) Then

            'Reset the select rectangle
            If index = drawselectedrectangle Then drawselectedrectangle = -1

            'Remove the rectangle
            RemoveHandler drawrectangles.Item(index).Resize, AddressOf drawrectangleresizehandler

            drawrectangles.Item(index).RemoveFromControl()
            drawrectangles.Item(index).Dispose()
            drawrectangles.Remove(index)
            DrawRemoveRectangle = True

        End If

        'Disable draw mode if no rectangles exist
        If drawrectangles.Count = 0 Then drawmodeactive = False

    End Function

    ''' <summary>
    ''' Unselecting first restores the color while the entry still exists. Clearing drawdirectflag
    ''' stops a drag in progress from drawing again on the next mouse move.
    ''' </summary>
    Public Sub DrawRemoveAll()

        'Reset the selected rectangle
        DrawUnselectRectangle()

        'Remove all other rectangles
        For Each rectcontrol As KeyValuePair(Of Integer, lanradex.OverRectangle) In drawrectangles
            RemoveHandler rectcontrol.Value.Resize, AddressOf drawrectangleresizehandler
            rectcontrol.Value.RemoveFromControl()
            rectcontrol.Value.Dispose()
        Next

        'Reset the drawrectangle flag and disable draw mode
        drawrectangles.Clear()
        drawdirectflag = False
        drawmodeactive = False

    End Sub

    Public Sub DrawUnselectRectangle()
        If drawselectedrectangle > -1 Then
            ' A selected key that is no longer in the dictionary is left as it is.
            If drawrectangles.ContainsKey(drawselectedrectangle) Then
                drawrectangles.Item(drawselectedrectangle).ForeColor = telmevia.Skin.KNOWNCOLORS.SKINSELECTCOLORMODERNHIGH
                drawselectedrectangle = -1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks the visible surface for a snapshot and returns its result, or False when no surface is
    ''' visible.
    ''' </summary>
    Public Function VideoSnapshot() As Boolean
        If dibsurface.visiblecore Then
            Return dibsurface.Snapshot()
        ElseIf dshowsurface.visiblecore Then
            Return dshowsurface.Snapshot()
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns "" unless the content is transactions. The output includes the header and blank
    ''' rows, each line ending in CRLF.
    ''' </summary>
    Public Function TransactionSnapshot() As String

        Dim output As StringBuilder = New StringBuilder

        'Skip empty transactions
        If viewercontent <> 1 Then Return ""

        'Dump the lines in the listbox & create the control data
        For index As Integer = 0 To transactionlist.Items.Count - 1
            output.Append(CType(transactionlist.Items(index), String) + ChrW(13) + ChrW(10))
        Next

        'Return the output snapshot
        Return output.ToString()

    End Function

    Public Sub SetCaptionColor(color As Color)
        ' Color.Empty restores the skin's default caption color.
        maincaption.BackColor = If(color.IsEmpty, telmevia.Skin.KNOWNCOLORS.SKINFACECHECKCOLOR, color)
    End Sub

    Public Sub SetCaptionSymbol(symbol As Integer)
        maincaption.CaptionSymbol = symbol
    End Sub

    Public Sub SetCaptionText(text As String)
        maincaption.CaptionText = text
    End Sub

    Public Sub SetCaptionTextRight(text As String)
        maincaption.CaptionTextRight = text
    End Sub

    Public Sub SetCaptionTextCenter(text As String)
        maincaption.CaptionTextCenter = text
    End Sub

    Public Sub SetIndicator(index As Integer, color As Color)
        maincaption.SetIndicator(index, color)
    End Sub

    Public Sub ResetIndicator(index As Integer)
        maincaption.ResetIndicator(index)
    End Sub

    Public Sub SetCustomIndicator(index As Integer, color As Color?)
        ' Nothing is passed on as Color.Empty.
        maincaption.SetCustomIndicator(index, If(color.HasValue, color.GetValueOrDefault(), Drawing.Color.Empty))
    End Sub

    Public Sub ResetCustomIndicator(index As Integer)
        maincaption.ResetCustomIndicator(index)
    End Sub

    ''' <summary>
    ''' Undoes the "|" marker that DisplayTime puts before the time: at the start it is removed,
    ''' elsewhere it becomes a space. For example "Cam 1|14 : 05" becomes "Cam 1 14 : 05".
    ''' </summary>
    Public Function GetCaptionText() As String
        Dim captiontext As String = maincaption.CaptionText
        Dim positionoffset As Integer = captiontext.IndexOf("|"c)
        If positionoffset = 0 Then
            captiontext = captiontext.Substring(1)
        ElseIf positionoffset > 0 Then
            captiontext = captiontext.Substring(0, positionoffset) & " " & captiontext.Substring(positionoffset + 1)
        End If
        Return captiontext
    End Function

    Public Function GetCaptionTextRight() As String
        Return maincaption.CaptionTextRight
    End Function

    Public Sub StartDecodeCallbacks()
        ' The flag makes repeated start or stop calls harmless, and both surfaces always change
        ' together.
        If decodecallbackflag Then Exit Sub
        dibsurface.StartDecodeCallbacks()
        dshowsurface.StartDecodeCallbacks()
        decodecallbackflag = True
    End Sub

    Public Sub StopDecodeCallbacks()
        If decodecallbackflag = False Then Exit Sub
        dibsurface.StopDecodeCallbacks()
        dshowsurface.StopDecodeCallbacks()
        decodecallbackflag = False
    End Sub

    ''' <summary>
    ''' Gravity takes effect on the next layout, because FitVideoArea reads physicsgravity; magnet
    ''' decides whether HorizontalMagnet is raised.
    ''' </summary>
    Public Sub SetPhysics(gravity As Integer, magnet As Integer)
        physicsgravity = gravity
        physicsmagnet = magnet
    End Sub

    Public Sub GetPhysics(ByRef gravity As Integer, ByRef magnet As Integer)
        gravity = physicsgravity
        magnet = physicsmagnet
    End Sub

    Public Sub ResetPhysics()
        physicsgravity = 5
        physicsmagnet = 0
    End Sub

    ''' <summary>
    ''' relative is in COORBASE units over the native frame. An empty rectangle resets to the full
    ''' frame; any other is widened by 5 percent on each side, scaled to native pixels and widened
    ''' to the surface aspect ratio. Both surfaces are always updated, even when the source is
    ''' unchanged.
    ''' </summary>
    Public Sub SetDigitalZoom(relative As Rectangle)

        If nativesizeflag = 0 Then Exit Sub

        'Check if the digital zoom is default
        If relative.IsEmpty = False Then relative = inflateforautozoom(relative)
        Dim absoluterectangle As Rectangle = If(relative.IsEmpty, New Rectangle(0, 0, nativewidth, nativeheight), getvideosource(relative))
        applydigitalzoom(absoluterectangle, False)

    End Sub

    ''' <summary>
    ''' With no frame size yet only videosource is reset, to a 0x0 rectangle. Otherwise both
    ''' surfaces get the full frame, and the zoom factors become surface pixels per native pixel,
    ''' for example 960/1920 = 0.5.
    ''' </summary>
    Public Sub ResetDigitalZoom()

        'Reset the video source
        videosource = New Rectangle(0, 0, nativewidth, nativeheight)

        If nativesizeflag <> 0 Then

            'Calculate & set the corrected video rectangle for MJPG
            dibsurface.SetVideoSource(videosource)
            dshowsurface.SetVideoSource(videosource)

            'Save the correction in the zoom factor
            digitalzoomfactorx = dibsurface.Width / videosource.Width
            digitalzoomfactory = dibsurface.Height / videosource.Height

            'Update the overlay objects
            refreshmetablend()

        End If

    End Sub

    Public Function GetCaptionHeight() As Integer
        Return maincaption.Height
    End Function

    ''' <summary>
    ''' The area below the caption and above the footer in control coordinates; for a 400x300
    ''' control with a 20 pixel caption and 30 pixel footer, (0,20,400,250).
    ''' </summary>
    Public Function GetVideoArea() As Rectangle

        'Substract the caption height
        GetVideoArea = New Rectangle(New Point(), Size)
        If captionvisibleproperty Then
            GetVideoArea.Y = maincaption.Height
            GetVideoArea.Height -= maincaption.Height
        End If
        If footervisibleproperty Then GetVideoArea.Height -= footerpanel.Height

    End Function

    ''' <summary>
    ''' Works out the size the content would take in a viewer of the given size without changing any
    ''' layout; the computed offset is not returned. Video is fitted with the current options and
    ''' gravity, and transactions take 80 percent of the width; counters and the no-size case return
    ''' the whole area.
    ''' </summary>
    Public Function CalculateVideoSize(viewersize As Size) As Size

        Dim videooffset As Point
        Dim videosize As Size

        'Create the video offset
        Dim offsetx As Integer = 0
        Dim offsety As Integer = If(captionvisibleproperty, maincaption.Height, 0)
        videooffset = New Point(offsetx, offsety)

        'Calculate the video area
        CalculateVideoSize = viewersize
        If captionvisibleproperty Then CalculateVideoSize.Height -= maincaption.Height
        If footervisibleproperty Then CalculateVideoSize.Height -= footerpanel.Height

        'Fit the video area to the size of the surrounding viewer
        Select Case viewercontent

            Case 0

                'Check if video is present
                If nativesizeflag = 1 Then

                    'Set actual video size
                    videosize.Width = nativewidth
                    videosize.Height = nativeheight

                    'Fit function
                    Dim videolocation As Point

                    atsobservercommon.galvefen.FitVideoArea(CalculateVideoSize, videooptionupsample, videooptionaspectratio, videosize, videolocation, physicsgravity)

                    'Return values
                    CalculateVideoSize = videosize
                    videooffset.Offset(videolocation.X, videolocation.Y)

                End If

            Case 1

                'Check if transactions are shown
                If transactionlist.Visible Then

                    'Take the minimal math size
                    videosize.Width = 0.8 * CalculateVideoSize.Width
                    videosize.Height = CalculateVideoSize.Height

                    'Fit function
                    Dim videolocation As Point

                    atsobservercommon.galvefen.FitVideoArea(CalculateVideoSize, True, True, videosize, videolocation, physicsgravity)

                    'Return values
                    CalculateVideoSize = videosize
                    videooffset.Offset(videolocation.X, videolocation.Y)

                End If

            Case 2
                'Do nothing

        End Select

    End Function

#End Region

#Region "Overrides"

    ''' <summary>
    ''' Child layout depends on the handle, so nothing is done before it exists; OnHandleCreated
    ''' runs this once the handle is made.
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(e As System.EventArgs)

        'Return on unhandled windows
        If IsHandleCreated = False Then Exit Sub

        'Call the super method
        MyBase.OnSizeChanged(e)

        'Set width of caption, footer and status bars
        maincaption.Width = Width
        footerpanel.Width = Width
        footerpanel.Top = Height - footerpanel.Height
        ' The status label runs to the right edge less a 4 pixel margin scaled for the monitor
        ' DPI.
        statuslabel.Width = Width - statuslabel.Left - CInt(4 * telmevia.Skin.monitordpixfactor)

        'Check if the resizesuspend timer must be restarted
        If resizesuspendtimer.Enabled = False Then resizesuspend()
        ' The first event of a resize burst hides the overlay through resizesuspend. Each event
        ' then restarts the timer, so resizeresume runs only after resizing has stopped for one
        ' timer interval.
        resizesuspendtimer.Enabled = False
        resizesuspendtimer.Enabled = True

        'Recalculate layout
        sizechangedhandler()

        'Refresh the caption and cameratext manually to remove residue
        maincaption.Refresh()
        ' Only visible controls are refreshed, to clear drawing left behind at the old size.
        If cameratext.Visible Then cameratext.Refresh()
        If novideotext.Visible Then novideotext.Refresh()
        If footerpanel.Visible Then footerpanel.Refresh()

        'Resize the transaction control font
        transactionlist.ResetFontSize()

    End Sub

    ''' <summary>
    ''' Runs the layout once, because size changes before the handle existed were skipped.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(e As System.EventArgs)
        MyBase.OnHandleCreated(e)
        setlogoimage()
        OnSizeChanged(e)
    End Sub

#End Region

#Region "Private Interface"

    ''' <summary>
    ''' Empty data or an active dewarp hides the overlay. Otherwise tracked objects and alarm zones
    ''' are drawn in native frame coordinates, scaled and shifted so the cropped videosource fills
    ''' the surface. For example, source (480,270,960,540) on a 1920x1080 surface gives 0.5 source
    ''' pixels per surface pixel, an origin of (-960,-540) and a frame size of 3840x2160.
    ''' </summary>
    Protected Sub renderobjectdatacorecpu(data As atscommon.ObjectData)

        If data.isempty OrElse dewarpcomposition > 0 Then

            'Reset the overlay
            If metaoverlay IsNot Nothing AndAlso metaoverlay.Visible Then
                metaoverlay.Reset()
                metaoverlay.Visible = False
            End If

        Else

            'Skip if the metadata is displayed during resize
            If resizeflag Then Exit Sub

            'Check for graphics object
            If metablendcpugraphics Is Nothing Then metablendcpugraphics = CreateGraphics()

            'Setup the pensizes and stepsize
            Dim penwidth As Integer = atsobservercommon.galvefen.atslocal.metapenwidth
            ' The configured pen width is scaled by the monitor DPI on each axis, and the step
            ' size is twice the pen.
            Dim pensize As New Size(penwidth * telmevia.Skin.monitordpixfactor, penwidth * telmevia.Skin.monitordpiyfactor)
            Dim stepsize As New Size(pensize.Width * 2, pensize.Height * 2)

            'Calculate the coordinates
            Dim deslocation As Point = dibsurface.Location
            Dim dessize As Size = dibsurface.Size
            ' Source pixels per surface pixel on each axis, used to map the whole native frame
            ' onto the zoomed surface.
            Dim sourceperpixelx As Double = videosource.Width / dessize.Width
            Dim sourceperpixely As Double = videosource.Height / dessize.Height
            Dim coorlocation As New Point(-(videosource.X / sourceperpixelx), -(videosource.Y / sourceperpixely))
            Dim coorsize As New Size(nativewidth / sourceperpixelx, nativeheight / sourceperpixely)

            'Reset and make the overlay control
            If metaoverlay Is Nothing Then attachoverlay(deslocation, dessize)

            'Sort the tracked objects by depth level
            data.trackedobjects.Sort()

            'Render the alarm zones
            Dim alarmregion As Drawing2D.GraphicsPath = data.RenderAlarmZones(coorlocation, coorsize, pensize)

            'Render the objects
            Dim renderedobjects As List(Of atscommon.RenderObject) = data.RenderObjects(coorlocation, coorsize, pensize, stepsize, dessize, False, vieweradmincontext.customobjectstore, atsobservercommon.galvefen.neuraltextlist, telmevia.Skin.monitordpixfactor, telmevia.Skin.monitordpiyfactor, metablendcpugraphics, Me.Font)

            'Set random colors for IDs
            If debugflags(1) Then

                'Check if colors have been initialized
                If debugshufflecolors Is Nothing Then initdebugshufflecolors()

                ' Only objects with a positive ID are recolored; the text color is chosen for
                ' contrast with the random background.
                For index As Integer = 0 To renderedobjects.Count - 1
                    If renderedobjects(index).id > 0 Then
                        renderedobjects(index).backcolor = getcolorforid(renderedobjects(index).id)
                        renderedobjects(index).forecolor = gettextcolor(renderedobjects(index).backcolor)
                    End If
                Next

            End If

            'Determine the area (region) of the overlay
            Dim renderarea As Region = Nothing

            'Add the alarm zones to the region
            If alarmregion IsNot Nothing Then renderarea = New Region(alarmregion)

            'Add the objects to the region
            If renderarea Is Nothing AndAlso renderedobjects.Count > 0 Then
                ' Without alarm zones the region starts empty so each object's areas can be added
                ' to it.
                renderarea = New Region
                renderarea.MakeEmpty()
            End If

            ' The overlay region is the union of the object areas and caption boxes, so the
            ' overlay only covers what it draws and the video shows everywhere else.
            For index As Integer = 0 To renderedobjects.Count - 1
                Dim renderedobject As atscommon.RenderObject = renderedobjects(index)
                For indexarea As Integer = 0 To renderedobject.arealist.Count - 1
                    renderarea.Union(renderedobject.arealist(indexarea))
                Next
                If renderedobject.captionarea.IsEmpty = False Then renderarea.Union(renderedobject.captionarea)
            Next

            ' The old region is disposed only after the new one is in place, so the control never
            ' holds a disposed region.
            If renderarea IsNot Nothing Then

                'Initialize the main overlay region
                Dim oldregion As Region = metaoverlay.Region
                metaoverlay.Region = renderarea
                If metaoverlay.Visible = False Then
                    metaoverlay.Visible = True
                    metaoverlay.BringToFront()
                End If

                'Update the metablend overlay
                metaoverlay.Update(alarmregion, renderedobjects, Me.Font)

                'Release the old overlay region
                If oldregion IsNot Nothing Then oldregion.Dispose()

            Else
                ' Nothing to draw, so the overlay is hidden instead of showing an empty region.
                metaoverlay.Visible = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Draws the metadata into a transparent ARGB bitmap the size of the decoded frame, and
    ''' dshowsurface blends that bitmap into the video. The bitmap and its Graphics are rebuilt only
    ''' when the frame size changes. Coordinates are plain frame pixels, so no zoom correction is
    ''' needed.
    ''' </summary>
    Protected Sub renderobjectdatacoregpu(blendsize As Size, data As atscommon.ObjectData)

        'Check if the canvas size has changed
        If blendsize <> metablendsize Then
            freemetablendobjects()
            metablendsize = blendsize
            metablendbitmap = New Bitmap(metablendsize.Width, metablendsize.Height, Imaging.PixelFormat.Format32bppArgb)
            metablendgpugraphics = Graphics.FromImage(metablendbitmap)
        End If

        'Clear the canvas
        metablendgpugraphics.Clear(Color.Transparent)

        'Setup the gpu pen widths and stepsizes
        Dim penwidth As Integer = Math.Max(atsobservercommon.galvefen.atslocal.metapenwidth, 4)
        ' The pen width is at least 4 and always even: 5 becomes 6 and 3 becomes 4.
        If penwidth Mod 2 > 0 Then
            penwidth += 1
        End If
        Dim pensize As New Size(penwidth, penwidth)
        Dim stepsize As New Size(pensize.Width * 2, pensize.Height * 2)

        'Sort the tracked objects by depth level
        data.trackedobjects.Sort()

        'Render the alarm zones
        Dim alarmregion As Drawing2D.GraphicsPath = data.RenderAlarmZones(Point.Empty, blendsize, pensize)

        'Render the objects
        Dim renderedobjects As List(Of atscommon.RenderObject) = data.RenderObjects(Point.Empty, blendsize, pensize, stepsize, blendsize, True, vieweradmincontext.customobjectstore, atsobservercommon.galvefen.neuraltextlist, telmevia.Skin.monitordpixfactor, telmevia.Skin.monitordpiyfactor, metablendgpugraphics, Me.Font)

        'Render on the blend background
        Overlay.Render(metablendgpugraphics, alarmregion, renderedobjects, Me.Font)
        ' The paths and objects made for this frame are released right after drawing, since the
        ' canvas keeps the drawn result.
        Overlay.Free(alarmregion, renderedobjects)

    End Sub

    ''' <summary>
    ''' reset also drops the stored object data, so a later refresh draws nothing until new data
    ''' arrives.
    ''' </summary>
    Protected Sub clearobjectdatacorecpu(reset As Boolean)
        If metaoverlay IsNot Nothing Then
            metaoverlay.Reset()
            metaoverlay.Visible = False
        End If
        If reset Then objectdata = Nothing
    End Sub

    ''' <summary>
    ''' Under metablendhandle, raising metablendgpuflag makes the next blend callback run once; with
    ''' objectdata cleared it gives no bitmap, so the video is shown without metadata.
    ''' </summary>
    Protected Sub clearobjectdatacoregpu(reset As Boolean)
        metablendhandle.WaitOne()
        If reset Then objectdata = Nothing
        metablendgpuflag = True
        metablendhandle.Set()
    End Sub

    Protected Sub openmjpegcore()
        dibsurface.Open()
        mjpegopen = True
    End Sub

    Protected Sub openmpegcore()
        dshowsurface.Open()
        mpegopen = True
    End Sub

    ''' <summary>
    ''' textcolors 0 means skin defaults. Otherwise the upper 32 bits hold the background color and
    ''' the lower 31 bits the foreground, both converted back by RestoreColor.
    ''' </summary>
    Protected Sub opentransactcore()

        Dim backcolor As Color
        Dim forecolor As Color

        If atsobservercommon.galvefen.atslocal.textcolors = 0 Then

            backcolor = telmevia.Skin.KNOWNCOLORS.SKINFACEDARKERCOLOR
            forecolor = Color.White
        Else
            backcolor = atsobservercommon.galvefen.RestoreColor(atsobservercommon.galvefen.atslocal.textcolors >> 32)
            forecolor = atsobservercommon.galvefen.RestoreColor(atsobservercommon.galvefen.atslocal.textcolors And &H7FFFFFFF)
        End If

        transactionlist.BackColor = backcolor
        transactionlist.ForeColor = forecolor

        'Enable working mode
        transactopen = True

    End Sub

    ''' <summary>
    ''' Uses the same packed color setting as the transaction list, with different skin defaults.
    ''' </summary>
    Protected Sub opencountercore()

        Dim backcolor As Color
        Dim forecolor As Color

        If atsobservercommon.galvefen.atslocal.textcolors = 0 Then
            backcolor = telmevia.Skin.KNOWNCOLORS.SKINFACEDARKCOLOR
            forecolor = telmevia.Skin.KNOWNCOLORS.SKINACTIVECOLOR
        Else
            backcolor = atsobservercommon.galvefen.RestoreColor(atsobservercommon.galvefen.atslocal.textcolors >> 32)
            forecolor = atsobservercommon.galvefen.RestoreColor(atsobservercommon.galvefen.atslocal.textcolors And &H7FFFFFFF)
        End If

        'Set the forecolors for initialization
        counterlabel.BackColor = backcolor
        counterlabel.ForeColor = forecolor

        'Empty the counter label
        counterlabel.Text = ""

        'Enable working mode
        counteropen = True

    End Sub

    ''' <summary>
    ''' These overridable handlers return True when they have used the event; the base versions of
    ''' enter, right button, middle button down and key return False so derived viewers can add
    ''' behavior.
    ''' </summary>
    Protected Overridable Function mouseenterhandler(source As Integer) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Leaving the surface stops panning and clears all steps, so panning does not continue without
    ''' the pointer.
    ''' </summary>
    Protected Overridable Function mouseleavehandler(source As Integer) As Boolean

        'Check for digital zoom
        If videooptiondigitalzoom AndAlso digitalmouseflag Then

            'Stop the timer refreshing the pan/tilt values
            digitaltimer.Enabled = False
            digitalmouseflag = False
            digitalpanstep = 0
            digitaltiltstep = 0
            digitalpanvalue = 0
            digitaltiltvalue = 0
            digitalzoomvalue = 0

            Return True

        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Order of precedence: a direct draw starts a new rectangle, edit mode selects and drags the
    ''' smallest rectangle under the pointer, and digital zoom starts timer-driven panning. The
    ''' Click event is raised first in every case.
    ''' </summary>
    Protected Overridable Function mouseleftdownhandler(source As Integer, x As Integer, y As Integer) As Boolean

        Const MINDRAWSIZE As Integer = 1

        'Inform the owner of the click
        RaiseEvent Click(Me)

        'Check for direct draw mode
        If drawdirectmode Then
            ' The start point is kept so each move can rebuild the rectangle from both corners,
            ' and the last point lets unchanged moves be skipped.
            drawdirectflag = True
            drawdirectstartx = x
            drawdirectstarty = y
            drawdirectlastx = x
            drawdirectlasty = y
            'Draw a 1x1 rectangle
            DrawUpdateRectangle(0, New Rectangle(x, y, MINDRAWSIZE, MINDRAWSIZE), telmevia.Skin.KNOWNCOLORS.SKINSELECTCOLORMODERNHIGH)
            Return True
        End If

        'Check for overlapping draw rectangles
        If drawmodeactive AndAlso drawcaneditproperty Then
            'Gather overlapping rectangles
            Dim overlaplist As List(Of lanradex.OverRectangle) = New List(Of lanradex.OverRectangle)
            For Each rectcontrol As KeyValuePair(Of Integer, lanradex.OverRectangle) In drawrectangles
                If rectcontrol.Value.Contains(x, y) Then overlaplist.Add(rectcontrol.Value)
            Next
            'Determine the selected rectangle on position
            Dim selectedrectangle As lanradex.OverRectangle = Nothing
            ' With rectangles nested under the pointer, the one with the smallest area wins, so an
            ' inner rectangle can be picked inside a larger one.
            Dim selectedarea As Long = Long.MaxValue
            For indexlist As Integer = 0 To overlaplist.Count - 1
                Dim selectlistarea As Long = overlaplist.Item(indexlist).GetArea()
                If selectlistarea < selectedarea Then
                    selectedarea = selectlistarea
                    selectedrectangle = overlaplist.Item(indexlist)
                End If
            Next
            If selectedrectangle IsNot Nothing Then
                'Determine the required rectangle for movement
                drawx = x
                drawy = y
                ' The rectangle's Tag holds its dictionary key, set by drawcreaterectangle.
                drawmoverectangle = selectedrectangle.Tag
                ' Clicking the selected rectangle again only starts a drag and raises no selection
                ' event.
                If drawmoverectangle <> drawselectedrectangle Then
                    'Unselect old rectangle
                    If drawselectedrectangle > -1 Then drawrectangles.Item(drawselectedrectangle).ForeColor = telmevia.Skin.KNOWNCOLORS.SKINSELECTCOLORMODERNHIGH
                    'Select new rectangle
                    drawselectedrectangle = drawmoverectangle
                    drawrectangles.Item(drawselectedrectangle).ForeColor = Color.Red
                    drawrectangles.Item(drawselectedrectangle).BringToFront()
                    RaiseEvent DrawRectangleSelected(drawselectedrectangle)
                End If
            End If
            ' In edit mode the press is used even when no rectangle was hit, so digital zoom does
            ' not start.
            Return True
        End If

        'Check for digital zoom
        If videooptiondigitalzoom Then

            digitalmouseflag = True

            ' Works out the first pan steps from the press position before the first timer tick.
            mousemovehandler(source, x, y)

            'Start the timer refreshing the pan/tilt values
            digitaltimer.Interval = DIGITALSPEED
            digitaltimer.Enabled = True

            'Inform the program
            Return True

        End If

        Return False

    End Function

    ''' <summary>
    ''' Ends a direct draw by removing the preview and reporting a rectangle of at least 3 by 3
    ''' pixels, ends a rectangle drag, or stops digital panning.
    ''' </summary>
    Protected Overridable Function mouseleftuphandler(source As Integer, x As Integer, y As Integer) As Boolean

        'Check for active direct draw
        If drawdirectflag Then

            'Remove the temporary rectangle
            DrawRemoveRectangle(0)
            ' The rectangle comes from the release point, so it may differ from the last preview
            ' if the pointer moved without a move event.
            drawdirectflag = False

            'Get the drawn rectangle
            Dim rectangle As Rectangle = getrectangle(drawdirectstartx, drawdirectstarty, x, y)

            'Signal the owning object to react on rectangle input
            If rectangle.Width >= 3 AndAlso rectangle.Height >= 3 Then
                RaiseEvent DrawRectangleDirect(rectangle, dibsurface.Width, dibsurface.Height, nativewidth, nativeheight)
            End If

            Return True

        End If

        'Check for draw mode
        If drawmodeactive AndAlso drawcaneditproperty Then

            'Reset the move rectangle
            drawmoverectangle = -1

            Return True

        End If

        'Check for digital zoom
        If videooptiondigitalzoom AndAlso digitalmouseflag Then

            'Stop the timer refreshing the pan/tilt values
            digitaltimer.Enabled = False
            digitalmouseflag = False
            digitalpanstep = 0
            digitaltiltstep = 0
            digitalpanvalue = 0
            digitaltiltvalue = 0
            digitalzoomvalue = 0

            Return True
        End If

        Return False

    End Function

    Protected Overridable Function mouserightdownhandler(source As Integer, x As Integer, y As Integer) As Boolean
        Return False
    End Function

    Protected Overridable Function mouserightuphandler(source As Integer, x As Integer, y As Integer) As Boolean
        Return False
    End Function

    Protected Overridable Function mousemiddledownhandler(source As Integer, x As Integer, y As Integer) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' A middle button release returns to the full frame whenever digital zoom is enabled.
    ''' </summary>
    Protected Overridable Function mousemiddleuphandler(source As Integer, x As Integer, y As Integer) As Boolean

        'Check for digital zoom
        If videooptiondigitalzoom Then

            'Undo the digital zoom
            ResetDigitalZoom()

            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' A direct draw redraws the preview only when the pointer has moved. A drag moves the
    ''' rectangle by the change since the last event. During digital panning the pan and tilt values
    ''' are recalculated, and digitaltimer applies them.
    ''' </summary>
    Protected Overridable Function mousemovehandler(source As Integer, x As Integer, y As Integer) As Boolean

        'If actively drawing then update the rectangle
        If drawdirectflag Then

            'Draw the temporary rectangle
            If x <> drawdirectlastx OrElse y <> drawdirectlasty Then
                DrawUpdateRectangle(0, getrectangle(drawdirectstartx, drawdirectstarty, x, y), telmevia.Skin.KNOWNCOLORS.SKINSELECTCOLORMODERNHIGH)
                drawdirectlastx = x
                drawdirectlasty = y
            End If

            Return True

        End If

        'If draw mode is active then move the rectangle
        If drawmodeactive AndAlso drawcaneditproperty Then

            If drawmoverectangle > -1 Then

                ' Moves are relative to the previous pointer position, so the rectangle keeps its
                ' offset from the pointer.
                Dim diffx As Integer = x - drawx
                Dim diffy As Integer = y - drawy
                If diffx = 0 AndAlso diffy = 0 Then Return True
                drawrectangles.Item(drawmoverectangle).MoveRelative(diffx, diffy)
                drawx = x
                drawy = y
                RaiseEvent DrawRectangleChanged(drawmoverectangle)

            End If
            Return True
        End If

        'Check for active digital zoom
        If digitalmouseflag Then

            'Refresh the x and y steps
            digitalpanstep = getintervalvaluex(x)
            digitaltiltstep = getintervalvaluey(y)
            digitalpanvalue = digitalpanstep * (dibsurface.Width / 150 / digitalzoomfactorx)
            digitaltiltvalue = digitaltiltstep * (dibsurface.Height / 150 / digitalzoomfactory)

        End If

        Return False

    End Function

    ''' <summary>
    ''' Each wheel event zooms by one step of at most 120 in either direction, so a fast wheel does
    ''' not jump further. Zero deltas are used but do nothing.
    ''' </summary>
    Protected Overridable Function mousewheelhandler(source As Integer, wdelta As Integer, x As Integer, y As Integer) As Boolean

        'Check for digital zoom
        If videooptiondigitalzoom Then

            'Set the digital zoom
            If wdelta <> 0 Then
                digitalzoomvalue = wdelta
                If digitalzoomvalue > 120 Then digitalzoomvalue = 120
                If digitalzoomvalue < -120 Then digitalzoomvalue = -120
                applydigitalzoom()
            End If

            Return True

        Else
            Return False
        End If

    End Function

    Protected Overridable Function keydownhandler(source As Integer, key As Keys) As Boolean
        Return False
    End Function

    Protected Overridable Function keyuphandler(source As Integer, key As Keys) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Maps the pointer's distance from the surface's center to a step from -20 to 20. For example,
    ''' on an 800 pixel surface x = 600 gives 20 * 200 / 400 = 10; beyond the edge the step is held
    ''' at ±20.
    ''' </summary>
    Protected Function getintervalvaluex(mousex As Integer) As Integer

        Const COORMAX As Integer = 20

        Dim halfwidth As Integer = dibsurface.Width \ 2
        getintervalvaluex = CType(COORMAX * (mousex - halfwidth) / halfwidth, Integer)
        If Math.Abs(getintervalvaluex) > COORMAX Then getintervalvaluex = Math.Sign(getintervalvaluex) * COORMAX

    End Function

    ''' <summary>
    ''' Reversed compared with x: points above the center give positive values, for example y = 100
    ''' on a 400 pixel surface gives 20 * 100 / 200 = 10.
    ''' </summary>
    Protected Function getintervalvaluey(mousey As Integer) As Integer

        Const COORMAX As Integer = 20

        Dim halfheight As Integer = dibsurface.Height \ 2
        getintervalvaluey = CType(COORMAX * (halfheight - mousey) / halfheight, Integer)
        If Math.Abs(getintervalvaluey) > COORMAX Then getintervalvaluey = Math.Sign(getintervalvaluey) * COORMAX

    End Function

    ''' <summary>
    ''' Resetting transactionid and transactionlinedata makes the next RenderLoadTransaction call
    ''' reload the lines.
    ''' </summary>
    Protected Sub resettransactions()
        transactionlist.Items.Clear()
        transactiontimestamplist.Clear()
        transactionid = 0
        transactionlinedata = ""
    End Sub

    Protected Sub resetcounter()
        counterlabel.Text = ""
        countervalue = ""
    End Sub

#End Region

#Region "Private Interface"

    ''' <summary>
    ''' Runs on the UI thread after a frame size change or ShowVideo. It moves draw rectangles onto
    ''' the current surface and rescales them, resets zoom, lays out, raises events, and on the
    ''' first show makes the matching surface, texts and rectangles visible and redraws the CPU
    ''' overlay.
    ''' </summary>
    Private Sub nativesizehandler()

        Dim videocontrol As Control
        Dim videoshown As Boolean

        'Remove the temporary direct draw rectangle
        If drawdirectflag Then
            ' A preview from a drag in progress would be in old surface coordinates, so it is
            ' dropped.
            DrawRemoveRectangle(0)
            drawdirectflag = False
        End If

        'Update the draw rectangles if draw mode is active
        If drawmodeactive Then

            'Update the rectangle's container
            videocontrol = getvideosurface(currentvideosubtype)

            'Update the rectangle
            For Each drawpair As KeyValuePair(Of Integer, lanradex.OverRectangle) In drawrectangles
                drawpair.Value.RemoveFromControl()
                drawpair.Value.AddToControl(videocontrol)
                'Absolute ranges will be modified with subsequent calls.
                If drawpair.Value.rangetype <> 2 Then
                    drawpair.Value.SetAbsoluteRange(nativewidth, nativeheight, True)
                End If
            Next
        End If

        'Reset the digital zoom
        ResetDigitalZoom()

        'GDI surface is selected. Set the size factors & layout of the surface
        sizechangedhandler()

        'Inform the program
        RaiseEvent NativeSizeChanged(Me)

        'Set the video size when needed
        If _ShouldAdoptVideoSize Then AdoptVideoSize()

        'Inform the program
        If physicsmagnet > 0 Then RaiseEvent HorizontalMagnet(Me)

        'Determine if the necessary checks must be performed
        Select Case currentvideosubtype

            ' The MJPEG path is shown on whichever surface decodes it; any other subtype not
            ' listed leaves videoshown False.
            Case 1

                If jpeggpuused = False Then
                    If dibsurface.visiblecore Then videoshown = True
                Else
                    If dshowsurface.visiblecore Then videoshown = True
                End If
            Case 21, 30, 11, 40
                If dshowsurface.visiblecore Then videoshown = True
        End Select

        'Check if the actual surface is set to visible
        If videoshown = False Then

            'Set/hide the main visibility flags of the controls
            statuslabel.Visible = False
            ' Shown only when the matching surface is not yet visible, so repeated size changes
            ' during playback only relayout.
            initvideocontext()

            'Optionally refresh the control
            If videooptioninitialrefresh Then
                Refresh()
                refreshtimer.Enabled = True
            End If

            'Show the camera text
            If cameratexton Then
                cameratext.Visible = True
                ' Starts the hide timer deferred by ShowCameraText with waitforvideo, unless a
                ' timer is already running.
                If cameratextseconds > 0 AndAlso videotexttimer.Enabled = False Then
                    videotexttimer.Interval = cameratextseconds * 1000
                    videotexttimer.Enabled = True
                End If
            End If

            'Show the no video text
            If videotexton Then novideotext.Visible = True

            'Show the draw rectangles
            If drawmodeactive Then
                For Each drawpair As KeyValuePair(Of Integer, lanradex.OverRectangle) In drawrectangles
                    drawpair.Value.Visible = True
                Next
            End If

            'Update the overlay objects
            refreshmetablend()

        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing for subtypes not listed, including the 0 left after Close.
    ''' </summary>
    Private Function getvideosurface(mediasubtype As Short) As Control
        Select Case mediasubtype
            Case 1
                If jpeggpuused = False Then
                    Return dibsurface
                Else
                    Return dshowsurface
                End If
            Case 11, 21, 30, 40
                Return dshowsurface
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Lays out every child for the current control size: the logo at half size in the center, the
    ''' counter over the whole area, the camera text at one fifteenth of the height, and the
    ''' no-video banner in the middle. The video surfaces get the fitted frame, the current zoom is
    ''' reapplied within the zoom limit, and the transaction list gets a fitted 80 percent width
    ''' box. A zero width or height, or no room below the caption, leaves the layout unchanged.
    ''' </summary>
    Private Sub sizechangedhandler()

        'Declare variables
        Dim videooffset As Point
        Dim videosize, orgsize As Size
        Dim logosize As Size
        Dim ledgeometry As Point
        Dim ledsize As Size

        'Check for invalid surface sizes
        If Width = 0 OrElse Height = 0 Then Exit Sub

        'Create the video offset
        Dim offsetx As Integer = 0
        Dim offsety As Integer = If(captionvisibleproperty, maincaption.Height, 0)
        videooffset = New Point(offsetx, offsety)

        'Set the original video size
        orgsize.Width = Width
        orgsize.Height = Height

        'Calculate the video area
        If captionvisibleproperty Then orgsize.Height -= maincaption.Height
        If footervisibleproperty Then orgsize.Height -= footerpanel.Height

        'Optimal size for video to the surrounding viewer
        If orgsize.Height > 0 Then

            'Set layout for logo image
            setlogoimage()
            logosize = New Size(orgsize.Width \ 2, orgsize.Height \ 2)
            Dim logolocationoffset As Point = New Point((orgsize.Width - logosize.Width) \ 2, (orgsize.Height - logosize.Height) \ 2)
            logolocationoffset.Offset(videooffset)
            logoimagebox.Location = logolocationoffset
            logoimagebox.Size = logosize

            'Set layout for counter/clock display
            counterlabel.Size = orgsize

            'Set layout for cameratext
            cameratext.Height = Height / 15

            'setup location and the size of the '...no video...' warning message & center it
            ledsize.Width = Width \ 3
            ' The banner is a third of the width, but at least 150 pixels scaled for DPI and never
            ' wider than the control less 8 scaled pixels. Its height is a fifth of its width,
            ' limited to the video area; for a 600 pixel control it is 200x40.
            If ledsize.Width < 150 Then ledsize.Width = Math.Min(CInt(150 * telmevia.Skin.monitordpixfactor), Width - CInt(8 * telmevia.Skin.monitordpixfactor))
            Dim mediaarearect As Rectangle = GetVideoArea()
            ledsize.Height = Math.Min(ledsize.Width / 5, mediaarearect.Height)
            ledgeometry.X = (Width - ledsize.Width) \ 2
            ledgeometry.Y = (mediaarearect.Height - ledsize.Height) \ 2 + If(captionvisibleproperty, maincaption.Height, 0)

            'Set layout for novideotext
            novideotext.SuspendLayout()
            novideotext.Location = ledgeometry
            novideotext.Size = ledsize
            novideotext.ResumeLayout()

            'Set the original transactionlist size
            Dim orgtransactionsize As Point = videooffset
            Dim orgtransactionvideosize As Size = orgsize
            Dim videolocation As Point

            'Set layout for video
            If nativesizeflag = 1 Then

                'Set actual video size
                videosize.Width = nativewidth
                videosize.Height = nativeheight

                'Fit function
                atsobservercommon.galvefen.FitVideoArea(orgsize, videooptionupsample, videooptionaspectratio, videosize, videolocation, physicsgravity)

                'Add to the offset
                orgsize = videosize
                ' videooffset now includes the fitted video's position inside the area, for
                ' example the letterbox bars.
                videooffset.Offset(videolocation.X, videolocation.Y)

            End If

            'Set the layout of the dibsurface
            setlayout(dibsurface, videooffset, orgsize)
            ' Both surfaces get the same bounds, so switching subtype needs no new layout.
            setlayout(dshowsurface, videooffset, orgsize)

            'Activate the digital zoom
            If nativesizeflag = 1 Then
                ' The current zoom is kept across resizes and only limited so one source pixel
                ' covers no more than digitalmaxzoomfactor surface pixels at the new size.
                Dim absoluterectangle As Rectangle = videosource
                If absoluterectangle.IsEmpty Then absoluterectangle = New Rectangle(0, 0, nativewidth, nativeheight)
                applymaxdigitalzoom(absoluterectangle, orgsize)
                applydigitalzoom(absoluterectangle, False)
            End If

            'Set layout for metablend
            If metaoverlay IsNot Nothing Then
                ' The CPU overlay covers exactly the fitted video surface.
                metaoverlay.Location = videooffset
                metaoverlay.Size = orgsize
            End If

            'Set layout for transactions
            videosize.Width = 0.8 * orgtransactionvideosize.Width
            videosize.Height = orgtransactionvideosize.Height
            atsobservercommon.galvefen.FitVideoArea(orgtransactionvideosize, True, True, videosize, videolocation, physicsgravity)
            orgtransactionvideosize = videosize
            orgtransactionsize.Offset(videolocation.X, videolocation.Y)
            setlayout(transactionlist, orgtransactionsize, orgtransactionvideosize)

        End If

    End Sub

    ''' <summary>
    ''' Suspends the parent's layout while both location and size change, then repaints the control
    ''' at once.
    ''' </summary>
    Private Sub setlayout(control As Control, location As Point, size As Size)
        SuspendLayout()
        control.Location = location
        control.Size = size
        ResumeLayout()
        control.Refresh()
    End Sub

    Private Sub surfacemouseenterhandler(sender As Object, e As EventArgs) Handles dibsurface.MouseEnter, dshowsurface.MouseEnter
        mouseenterhandler(0)
    End Sub

    Private Sub surfacemouseleavehandler(sender As Object, e As EventArgs) Handles dibsurface.MouseLeave, dshowsurface.MouseLeave
        mouseleavehandler(0)
    End Sub

    ''' <summary>
    ''' Focus goes to the surface so it gets mouse wheel events; source 0 marks events from the
    ''' video surfaces.
    ''' </summary>
    Private Sub surfacemousedownhandler(sender As Object, e As MouseEventArgs) Handles dibsurface.MouseDown, dshowsurface.MouseDown
        'Set the focus to the sender to catch the mousewheel
        CType(sender, Control).Focus()
        'Process the mouse event
        If e.Button = MouseButtons.Left Then mouseleftdownhandler(0, e.X, e.Y)
        If e.Button = MouseButtons.Right Then mouserightdownhandler(0, e.X, e.Y)
        If e.Button = MouseButtons.Middle Then mousemiddledownhandler(0, e.X, e.Y)
    End Sub

    Private Sub surfacemouseuphandler(sender As Object, e As MouseEventArgs) Handles dibsurface.MouseUp, dshowsurface.MouseUp
        If e.Button = MouseButtons.Left Then mouseleftuphandler(0, e.X, e.Y)
        If e.Button = MouseButtons.Right Then mouserightuphandler(0, e.X, e.Y)
        If e.Button = MouseButtons.Middle Then mousemiddleuphandler(0, e.X, e.Y)
    End Sub

    Private Sub surfacemousemovehandler(sender As Object, e As MouseEventArgs) Handles dibsurface.MouseMove, dshowsurface.MouseMove
        mousemovehandler(0, e.X, e.Y)
    End Sub

    Private Sub surfacemousewheelhandler(sender As Object, e As MouseEventArgs) Handles dibsurface.MouseWheel, dshowsurface.MouseWheel
        mousewheelhandler(0, e.Delta, e.X, e.Y)
    End Sub

    ''' <summary>
    ''' Marks the arrow keys as input keys so they reach KeyDown instead of moving focus to another
    ''' control.
    ''' </summary>
    Private Sub surfacepreviewkeydownhandler(sender As Object, e As PreviewKeyDownEventArgs) Handles dibsurface.PreviewKeyDown, dshowsurface.PreviewKeyDown
        'Process the key event
        Select Case e.KeyCode
            Case Keys.Left, Keys.Up, Keys.Right, Keys.Down
                e.IsInputKey = True
        End Select
    End Sub

    Private Sub surfacekeydownhandler(sender As Object, e As KeyEventArgs) Handles dibsurface.KeyDown, dshowsurface.KeyDown
        ' An event already handled elsewhere is not passed to the overridable handler.
        If e.Handled = False Then e.Handled = keydownhandler(0, e.KeyCode)
    End Sub

    Private Sub surfacekeyuphandler(sender As Object, e As KeyEventArgs) Handles dibsurface.KeyUp, dshowsurface.KeyUp
        If e.Handled = False Then e.Handled = keyuphandler(0, e.KeyCode)
    End Sub

    Private Sub surfacedoubleclickhandler(sender As Object, e As EventArgs) Handles dibsurface.DoubleClick, dshowsurface.DoubleClick
        RaiseEvent VideoDoubleClick(Me)
        If captionvisibleproperty = False Then RaiseEvent CaptionDoubleClick(Me)
    End Sub

    Private Sub maincaption_DoubleClick(sender As Object, e As EventArgs) Handles maincaption.DoubleClick
        RaiseEvent CaptionDoubleClick(Me)
    End Sub

    Private Sub maincaption_Click(sender As Object, e As EventArgs) Handles maincaption.Click
        RaiseEvent Click(Me)
    End Sub

    Private Sub statuslabel_Click(sender As Object, e As EventArgs) Handles statuslabel.Click
        RaiseEvent Click(Me)
    End Sub

    Private Sub counterlabel_Click(sender As Object, e As EventArgs) Handles counterlabel.Click
        RaiseEvent Click(Me)
    End Sub

    Private Sub BaseViewer_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        RaiseEvent Click(Me)
    End Sub

    ''' <summary>
    ''' Returns at once when the subtype and size are unchanged, the video was not hidden for
    ''' decryption, and the MJPEG probe is done. Otherwise it records the new state on the calling
    ''' thread and runs nativesizehandler on the UI thread. The queued call is skipped if Close has
    ''' run in between or the video was hidden by HideVideo.
    ''' </summary>
    Private Sub checknativesize(mediasubtype As Short, newsize As Size)

        If currentvideosubtype = mediasubtype AndAlso nativewidth = newsize.Width AndAlso nativeheight = newsize.Height AndAlso hidecryptflag = False AndAlso jpegsurfaceset Then Exit Sub

        nativewidth = newsize.Width
        nativeheight = newsize.Height
        currentvideosubtype = mediasubtype
        nativesizeflag = 1
        hidecryptflag = False
        jpegsurfaceset = True

        'Update the main handling
        If InvokeRequired Then
            ' closecontext is captured now so the posted call can tell whether a Close happened
            ' before it runs.
            Dim context As Long = closecontext
            BeginInvoke(Sub()
                            If context = closecontext AndAlso hidevideoflag = False Then nativesizehandler()
                        End Sub)
        Else
            If hidevideoflag = False Then nativesizehandler()
        End If

    End Sub

    Private Sub snapshothandler(data() As Byte, timestamp As Long) Handles dibsurface.SnapshotProvided, dshowsurface.SnapshotProvided
        RaiseEvent SnapshotProvided(data, timestamp)
    End Sub

    ''' <summary>
    ''' Resizing an unselected rectangle selects it like a click does, and every resize also raises
    ''' DrawRectangleChanged.
    ''' </summary>
    Private Sub drawrectangleresizehandler(tag As Integer)
        If tag <> drawselectedrectangle Then
            If drawselectedrectangle > -1 Then drawrectangles.Item(drawselectedrectangle).ForeColor = telmevia.Skin.KNOWNCOLORS.SKINSELECTCOLORMODERNHIGH
            drawselectedrectangle = tag
            drawrectangles.Item(drawselectedrectangle).ForeColor = Color.Red
            drawrectangles.Item(drawselectedrectangle).BringToFront()
            RaiseEvent DrawRectangleSelected(drawselectedrectangle)
        End If
        RaiseEvent DrawRectangleChanged(tag)
    End Sub

    Private Sub digitaltimer_Tick(sender As Object, e As EventArgs) Handles digitaltimer.Tick
        applydigitalmove()
    End Sub

    ''' <summary>
    ''' The new rectangle is clipped to the dibsurface bounds. It is attached to the current surface
    ''' and given an absolute range only when a frame size is known: native pixels normally, surface
    ''' pixels in direct mode to match the coordinates of DrawRectangleDirect.
    ''' </summary>
    Private Function drawcreaterectangle(index As Integer, color As Color) As lanradex.OverRectangle

        'Initialize the new rectangle
        Dim rectangle As lanradex.OverRectangle = New lanradex.OverRectangle(color, True)
        rectangle.Tag = index
        rectangle.Enabled = drawcaneditproperty

        'Set the minimal size of the rectangle
        Dim surfacerect As Rectangle = New Rectangle(0, 0, dibsurface.Width, dibsurface.Height)
        rectangle.SetClippingRectangle(surfacerect, True)

        'Add for resize event
        AddHandler rectangle.Resize, AddressOf drawrectangleresizehandler

        'Set the relative range
        If drawrelativerangeproperty > 0 Then rectangle.SetRelativeRange(drawrelativerangeproperty)

        If nativesizeflag = 1 Then

            'Set the absolute range
            Dim containercontrol As Control = getvideosurface(currentvideosubtype)
            rectangle.AddToControl(containercontrol)
            If rectangle.rangetype <> 2 Then
                If drawdirectmode = False Then
                    rectangle.SetAbsoluteRange(nativewidth, nativeheight, False)
                Else
                    rectangle.SetAbsoluteRange(surfacerect.Width, surfacerect.Height, False)
                End If
            End If

        End If

        'Return the control
        Return rectangle

    End Function

    ''' <summary>
    ''' Fires once after the time given to ShowCameraText; HideCameraText also stops the timer.
    ''' </summary>
    Private Sub videotexttimer_Tick(sender As Object, e As EventArgs) Handles videotexttimer.Tick
        HideCameraText()
    End Sub

    Private Sub surfacedecodedcallback(bitmapdata() As Byte, bitmapdatasize As Integer, width As Integer, height As Integer, orientation As Integer, keyframe As Boolean) Handles dibsurface.DecodedCallback, dshowsurface.DecodedCallback
        RaiseEvent DecodeCallback(bitmapdata, bitmapdatasize, width, height, orientation, keyframe)
    End Sub

    ''' <summary>
    ''' Indicator 2 shows the encryption state. Plain video with a policy gives violet and plain
    ''' video without one clears it; encrypted video with a policy gives medium spring green,
    ''' otherwise the global encrypted color.
    ''' </summary>
    Private Sub updatedencryptionstatus(status As Integer, policy As Integer)
        If _IsOpen = False OrElse status = -1 Then Exit Sub
        Select Case status
            Case 0
                SetIndicator(2, If(policy > 0, Color.Violet, Color.Empty))
            Case Else
                SetIndicator(2, If(policy > 0, Color.MediumSpringGreen, atsobservercommon.galvefen.indicatorcolorencrypted))
        End Select
    End Sub

    ''' <summary>
    ''' Waits for work, renders the single pending sample and signals its done handle; the close
    ''' flag is checked after every wake so StopRenderingThread can end the loop.
    ''' </summary>
    Private Sub renderingthreadwork()
        Do
            renderworkhandle.WaitOne()
            If rendercloseflag Then Exit Do
            RenderSample(renderasyncsample)
            renderdonehandle.Set()
        Loop
    End Sub

    ''' <summary>
    ''' Builds a normalized rectangle from the start point and the current point, with the current
    ''' point held at 0 or above and each side at least 1. For example, start (50,40) and current
    ''' (10,60) give (10,40,40,20).
    ''' </summary>
    Private Function getrectangle(startx As Integer, starty As Integer, x As Integer, y As Integer) As Rectangle

        Dim newrectangle As Rectangle

        'Return empty values
        If x < 0 Then x = 0
        If y < 0 Then y = 0

        'Calc start & end
        If x >= startx Then
            newrectangle.X = startx
        Else
            newrectangle.X = x
        End If
        If y >= starty Then
            newrectangle.Y = starty
        Else
            newrectangle.Y = y
        End If

        'Calc width & height
        newrectangle.Width = Math.Abs(x - startx)
        newrectangle.Height = Math.Abs(y - starty)

        'Return minimal size
        If newrectangle.Width = 0 Then newrectangle.Width = 1
        If newrectangle.Height = 0 Then newrectangle.Height = 1

        Return newrectangle

    End Function

    Private Sub transactionlist_Click(sender As Object, e As EventArgs) Handles transactionlist.Click
        RaiseEvent Click(Me)
    End Sub

    ''' <summary>
    ''' Hides the logo and makes only the surface that matches the subtype visible: dibsurface for
    ''' software MJPEG, dshowsurface for GPU MJPEG and subtypes 11, 21, 30 and 40.
    ''' </summary>
    Private Sub initvideocontext()

        'Set the main visibility flags of the controls
        logoimagebox.Visible = False
        isvideovisiblecore = True
        dibsurface.visiblecore = (Not jpeggpuused AndAlso currentvideosubtype = 1)
        dibsurface.Visible = dibsurface.visiblecore
        dshowsurface.visiblecore = (jpeggpuused AndAlso currentvideosubtype = 1) OrElse _
                                  (currentvideosubtype = 21 OrElse currentvideosubtype = 30 OrElse currentvideosubtype = 40 OrElse currentvideosubtype = 11)
        dshowsurface.Visible = dshowsurface.visiblecore

    End Sub

    ''' <summary>
    ''' Reached through hidevideocore; the logo returns and both surfaces become invisible.
    ''' </summary>
    Private Sub closevideocontext()
        dibsurface.Visible = False
        dibsurface.visiblecore = False
        dshowsurface.Visible = False
        dshowsurface.visiblecore = False
        logoimagebox.Visible = True
        isvideovisiblecore = False
    End Sub

    ''' <summary>
    ''' Shows the transaction list in place of the logo and status label.
    ''' </summary>
    Private Sub inittransactioncontext()
        transactionlist.Visible = True
        istransactionvisiblecore = True
        If physicsmagnet > 0 Then RaiseEvent HorizontalMagnet(Me)
        statuslabel.Visible = False
        logoimagebox.Visible = False
    End Sub

    Private Sub initcountercontext()
        counterlabel.Visible = True
        iscountervisiblecore = True
        If physicsmagnet > 0 Then RaiseEvent HorizontalMagnet(Me)
        statuslabel.Visible = False
        logoimagebox.Visible = False
    End Sub

    ''' <summary>
    ''' Rows 0 and 1 are the header and blank row and have no timestamp, so only selections from
    ''' index 2 raise TransactionStepSelected.
    ''' </summary>
    Private Sub transactionlist_SelectedIndexChanged(sender As Object, e As EventArgs) Handles transactionlist.SelectedIndexChanged

        'Do not autoselected index
        If transactionautoselect Then Exit Sub

        'Find the related timestamp
        If transactionlist.SelectedIndex <> -1 Then

            Dim itemindex As Integer = transactionlist.SelectedIndex - 2
            If itemindex >= 0 Then
                RaiseEvent TransactionStepSelected(transactiontimestamplist(itemindex))
            End If

        End If

    End Sub

    ''' <summary>
    ''' Scales a COORBASE fraction to the range, with the result rounded to an integer. For example,
    ''' 25000 of 1920 gives 480.
    ''' </summary>
    Private Function makeabsolute(value As Integer, absoluterange As Integer) As Integer
        Return absoluterange * (value / COORBASE)
    End Function

    Private Sub attachoverlay(controllocation As Point, controlsize As Size)
        metaoverlay = createoverlay(controllocation, controlsize, "meta")
        Controls.Add(metaoverlay)
        metaoverlay.BringToFront()
    End Sub

    ''' <summary>
    ''' Created hidden and disabled; renderobjectdatacorecpu shows it once it has a region to draw.
    ''' </summary>
    Private Function createoverlay(controllocation As Point, controlsize As Size, name As String) As Overlay
        Dim newoverlay As Overlay = New Overlay
        newoverlay.Name = name
        newoverlay.Location = controllocation
        newoverlay.Size = controlsize
        newoverlay.TabIndex = 0
        newoverlay.Text = ""
        newoverlay.Visible = False
        newoverlay.Enabled = False
        newoverlay.Anchor = AnchorStyles.None
        Return newoverlay
    End Function

    ''' <summary>
    ''' GPU objects exist only when metablendsize is non-empty, so that size decides whether they
    ''' are disposed. Resetting it makes the next GPU render build a new canvas.
    ''' </summary>
    Private Sub freemetablendobjects()
        If metablendcpugraphics IsNot Nothing Then
            metablendcpugraphics.Dispose()
            metablendcpugraphics = Nothing
        End If
        If metablendsize.IsEmpty = False Then
            metablendgpugraphics.Dispose()
            metablendbitmap.Dispose()
        End If
        metablendsize = Size.Empty
    End Sub

    ''' <summary>
    ''' Called by dshowsurface for each frame while GPU metadata rendering is on. Under
    ''' metablendhandle it acts only after clearobjectdatacoregpu has raised metablendgpuflag: it
    ''' sets blend, renders the object data into the canvas when there is any, and lowers the flag,
    ''' so each prepared state is used once.
    ''' </summary>
    Private Sub dshowsurface_MetaBlendBitmap(blendsize As Size, ByRef blend As Boolean, ByRef blendbitmap As Bitmap) Handles dshowsurface.MetaBlendBitmap

        'Use the GPU for metablend
        If viewermetagpurender = 0 Then Exit Sub

        'Check if a new blendbitmap is ready
        metablendhandle.WaitOne()
        If metablendgpuflag Then

            'We will not enter this part of the code a second time, until a subsequent bitmap has been prepared.
            blend = True

            'Check if any bitmap must be blended for the current frame
            If objectdata IsNot Nothing AndAlso objectdata.isempty = False Then

                'Process the metadata & metrics
                renderobjectdatacoregpu(blendsize, objectdata)

                'Enable the next external blend
                blendbitmap = metablendbitmap

            End If

            'Reset the blendcheck handle
            metablendgpuflag = False

        End If
        metablendhandle.Set()

    End Sub

    ''' <summary>
    ''' Only the CPU path is redrawn here; the GPU path draws again the next time dshowsurface calls
    ''' for a blend bitmap. forcecpu data is drawn on the CPU even when GPU rendering is on.
    ''' </summary>
    Private Sub refreshmetablend()
        If isvideovisiblecore Then
            If objectdata IsNot Nothing Then
                'Perform a cpu blend
                If viewermetagpurender = 0 OrElse objectdata.forcecpu Then renderobjectdatacorecpu(objectdata)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the overlay for the resize without dropping the object data, so resizeresume can draw
    ''' it again at the new size.
    ''' </summary>
    Private Sub resizesuspend()
        resizeflag = True
        If metaoverlay IsNot Nothing Then
            Visible = False
            clearobjectdatacorecpu(False)
            Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Called when the resize timer fires after the burst ends; redraws the overlay for the new
    ''' layout.
    ''' </summary>
    Private Sub resizeresume()
        resizeflag = False
        refreshmetablend()
    End Sub

    Private Sub resizesuspendtimer_Tick(sender As Object, e As EventArgs) Handles resizesuspendtimer.Tick
        resizesuspendtimer.Enabled = False
        resizeresume()
    End Sub

    Private Sub counterlabel_MouseDown(sender As Object, e As MouseEventArgs) Handles counterlabel.MouseDown
        If e.Button = MouseButtons.Right Then
            RaiseEvent CounterContextClick(Me, New Point(e.X, e.Y + If(captionvisibleproperty, maincaption.Height, 0)))
        End If

    End Sub

    ''' <summary>
    ''' No logo while it is turned off or the control is smaller than 100 pixels in either
    ''' direction. Otherwise one of two images is chosen by comparing the background's red channel
    ''' with the skin's dark face color, and it is set only when it differs from the stored name.
    ''' </summary>
    Private Sub setlogoimage()

        'Check if the stream is displayed
        If showlogoproperty = False OrElse Width < 100 OrElse Height < 100 Then
            'Reset image
            If logoimagename <> "" Then
                logoimagebox.SkinImage = Nothing
                logoimagename = ""
            End If
            Exit Sub
        End If

        'Check if the right image is set
        If Me.BackColor.R <= telmevia.Skin.KNOWNCOLORS.SKINFACEDARKCOLOR.R Then
            If logoimagename <> "logo_for_51" Then
                logoimagebox.SkinImage = My.Resources.logo_for_51
                logoimagename = "logo_for_51"
            End If
        Else
            If logoimagename <> "logo_for_59" Then
                logoimagebox.SkinImage = My.Resources.logo_for_59
                logoimagename = "logo_for_59"
            End If
        End If

    End Sub

    Private Sub logoimagebox_Click(sender As Object, e As EventArgs) Handles logoimagebox.Click
        RaiseEvent Click(Me)
    End Sub

    Private Sub footerpanel_Click(sender As Object, e As EventArgs) Handles footerpanel.Click
        RaiseEvent Click(Me)
    End Sub

#End Region

#Region "Digital Zoom"

    ''' <summary>
    ''' Handles one wheel step. With dewarp on, only the sign is sent as a zoom step of ±2, negative
    ''' for zooming in. Otherwise videosource shrinks or grows around its center: for 120 the factor
    ''' is 0.9, so a 1920x1080 source becomes 1728x972 when zooming in, and grows by about 107 and
    ''' 60 pixels per side when zooming out. The result is limited by the zoom limit and the frame
    ''' bounds.
    ''' </summary>
    Private Sub applydigitalzoom()

        If nativesizeflag = 0 Then Exit Sub

        'Check if DEWARP is active
        If dewarpcomposition > 0 Then

            'Update the virtual zoom of the dewarper
            If dibsurface.visiblecore Then dibsurface.SetDewarpPosition(0, 0, -Math.Sign(digitalzoomvalue) * DEWARPZOOMMULTIPLIER)
            If dshowsurface.visiblecore Then dshowsurface.SetDewarpPosition(0, 0, -Math.Sign(digitalzoomvalue) * DEWARPZOOMMULTIPLIER)

        Else

            'Update the native source range
            Dim factor As Double = 1 - DIGITALFACTOR * (Math.Abs(digitalzoomvalue) / 120)
            Dim relativesource As Rectangle = videosource
            Dim videoinflatex As Integer
            Dim videoinflatey As Integer

            If digitalzoomvalue > 0 Then
                videoinflatex = -((videosource.Width - videosource.Width * factor) / 2)
                videoinflatey = -((videosource.Height - videosource.Height * factor) / 2)
            Else
                videoinflatex = ((videosource.Width / factor - videosource.Width) / 2)
                videoinflatey = ((videosource.Height / factor - videosource.Height) / 2)
            End If

            'Inflate the relative source
            relativesource.Inflate(videoinflatex, videoinflatey)

            'Correct the relative source based on the maximum zoom
            applymaxdigitalzoom(relativesource, dibsurface.Size)

            'Set the correct video rectangle
            applydigitalzoom(relativesource, True)

        End If

    End Sub

    ''' <summary>
    ''' Limits zoom so one source pixel covers at most digitalmaxzoomfactor surface pixels, keeping
    ''' the center. For example, with factor 2 and a 960x540 surface, a 400x225 source becomes
    ''' 480x270 and moves left by 40 and up by 22. With the aspect ratio kept, both axes are reset
    ''' together if either is too small; otherwise each axis is checked on its own.
    ''' </summary>
    Private Sub applymaxdigitalzoom(ByRef source As Rectangle, surfacesize As Size)

        'Check the maximum digital zoom
        Dim diffwidth As Integer = surfacesize.Width - digitalmaxzoomfactor * (source.Width)
        Dim diffheight As Integer = surfacesize.Height - digitalmaxzoomfactor * (source.Height)

        'Check if the aspectratio is retained
        If videooptionaspectratio Then

            'Position check
            'If the zoom goes maximal, the letterbox equals digitalmaxzoomfactor & the aspectratio unchanged.
            'If the zoom is smaller the letterbox equals 0 (stretched differently for width & height)
            If diffwidth > 0 OrElse diffheight > 0 Then
                source.X -= CInt(diffwidth / (2 * digitalmaxzoomfactor))
                source.Y -= CInt(diffheight / (2 * digitalmaxzoomfactor))
                source.Width = surfacesize.Width / digitalmaxzoomfactor
                source.Height = surfacesize.Height / digitalmaxzoomfactor
            End If

        Else

            'Position check
            'Even if the letterbox is smaller then digitalmaxzoomfactor the difference between the zoomfactor for width & height
            'can cause the letterbox to be zero (1 < digitalmaxzoomfactor < 1.5)
            If diffwidth > 0 Then
                source.X -= CInt(diffwidth / (2 * digitalmaxzoomfactor))
                source.Width = surfacesize.Width / digitalmaxzoomfactor
            End If

            If diffheight > 0 Then
                source.Y -= CInt(diffheight / (2 * digitalmaxzoomfactor))
                source.Height = surfacesize.Height / digitalmaxzoomfactor
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fits the source inside the native frame, first by size and then by position. With optimize,
    ''' an unchanged source is ignored and only the visible surface is updated; without it, both
    ''' surfaces always get the source. The zoom factors and the CPU overlay then follow the new
    ''' source.
    ''' </summary>
    Private Sub applydigitalzoom(source As Rectangle, optimize As Boolean)

        'Adjust the source when required
        If source.Width > nativewidth Then source.Width = nativewidth
        If source.Height > nativeheight Then source.Height = nativeheight
        If source.X < 0 Then source.X = 0
        If source.Y < 0 Then source.Y = 0
        If source.X + source.Width > nativewidth Then source.X = nativewidth - source.Width
        If source.Y + source.Height > nativeheight Then source.Y = nativeheight - source.Height

        'Check if a reset is needed
        If optimize AndAlso source = videosource Then Exit Sub

        'Save the updated source
        videosource = source

        'Inform the surface when the zoomlevel is adjusted or when the control is refreshed
        If optimize = False OrElse dibsurface.visiblecore Then dibsurface.SetVideoSource(source)
        If optimize = False OrElse dshowsurface.visiblecore Then dshowsurface.SetVideoSource(source)

        'Correct the rectangle on the dib surface for the metablends
        digitalzoomfactorx = dibsurface.Width / source.Width
        digitalzoomfactory = dibsurface.Height / source.Height

        'Update the overlay objects
        refreshmetablend()

    End Sub

    ''' <summary>
    ''' Moves videosource by the current pan and tilt values, keeping its size, and holds it inside
    ''' the frame; with dewarp the steps scaled by 0.25 go to the surface instead. Nothing is sent
    ''' when the position does not change, for example when held at a frame edge.
    ''' </summary>
    Private Sub applydigitalmove()

        If nativesizeflag = 0 Then Exit Sub

        'Check if DEWARP is used
        If dewarpcomposition > 0 Then

            If dibsurface.visiblecore Then dibsurface.SetDewarpPosition(DEWARPMOVEMULTIPLIER * digitalpanstep, DEWARPMOVEMULTIPLIER * digitaltiltstep, 0)
            If dshowsurface.visiblecore Then dshowsurface.SetDewarpPosition(DEWARPMOVEMULTIPLIER * digitalpanstep, DEWARPMOVEMULTIPLIER * digitaltiltstep, 0)

        Else

            'Calculate & set the source
            Dim source As Rectangle = videosource
            source.Offset(digitalpanvalue, -digitaltiltvalue)

            'Adjust the source when required
            If source.X < 0 Then source.X = 0
            If source.Y < 0 Then source.Y = 0
            If source.X + source.Width > nativewidth Then source.X = nativewidth - source.Width
            If source.Y + source.Height > nativeheight Then source.Y = nativeheight - source.Height

            'Check if a reset is needed (ignore the width & height)
            If source.Location = videosource.Location Then Exit Sub

            'Save the updated source
            videosource.Location = source.Location

            'Inform the surface
            If dibsurface.visiblecore Then dibsurface.SetVideoSource(source)
            If dshowsurface.visiblecore Then dshowsurface.SetVideoSource(source)

            'Update the overlay objects
            refreshmetablend()

        End If

    End Sub

    ''' <summary>
    ''' Converts a COORBASE rectangle to native pixels, then widens the narrower side about its
    ''' center to match the surface aspect ratio. For example, a 400x400 source on a 16:9 surface
    ''' grows to about 711 wide; applydigitalzoom later fits it inside the frame.
    ''' </summary>
    Private Function getvideosource(relative As Rectangle) As Rectangle

        'Calculate the relative source
        Dim source As Rectangle
        source.X = makeabsolute(relative.X, nativewidth)
        source.Y = makeabsolute(relative.Y, nativeheight)
        source.Width = makeabsolute(relative.Width, nativewidth)
        source.Height = makeabsolute(relative.Height, nativeheight)

        'Adjust the rectangle to the aspectratio of the surface
        Dim sourceratio As Double = source.Width / source.Height
        Dim surfaceratio As Double = dibsurface.Width / dibsurface.Height
        If sourceratio < surfaceratio Then
            'Inflate the width to fit the video surface
            Dim newwidth As Integer = source.Height * surfaceratio
            source.Inflate((newwidth - source.Width) \ 2, 0)
        Else
            'Inflate the height to fit the video surface
            Dim newheight As Integer = source.Width / surfaceratio
            source.Inflate(0, (newheight - source.Height) \ 2)
        End If

        Return source

    End Function

    ''' <summary>
    ''' Adds a 5 percent margin on each side, limited by the smaller distance to the 0 and COORBASE
    ''' edges on that axis. For example, X 10000 and width 20000 gives a margin of 1000, so X
    ''' becomes 9000 and width 22000.
    ''' </summary>
    Private Function inflateforautozoom(source As Rectangle) As Rectangle

        'Inflate the source to enable zoom in to a 5% offset
        Dim deltax As Integer = source.Width / 100 * 5
        Dim deltay As Integer = source.Height / 100 * 5

        'Optionally limit the rectangle
        Dim inflatex As Integer = Math.Min(source.X, COORBASE - source.Right)
        Dim inflatey As Integer = Math.Min(source.Y, COORBASE - source.Bottom)

        'Set the new rectangle
        source.Inflate(Math.Min(deltax, inflatex), Math.Min(deltay, inflatey))

        'Return the new rectangle
        Return source

    End Function

    ''' <summary>
    ''' Callable from the rendering thread; the posted call is skipped if Close has run before it
    ''' executes.
    ''' </summary>
    Private Sub hidevideocore()
        If InvokeRequired Then
            Dim context As Long = closecontext
            BeginInvoke(Sub()
                            If context = closecontext Then closevideocontext()
                        End Sub)
        Else
            closevideocontext()
        End If
    End Sub

    ''' <summary>
    ''' Random bytes are scaled into palette indexes: 256 / 39 is about 6.56, so byte 255 becomes
    ''' index 38 and byte 0 becomes index 0.
    ''' </summary>
    Private Sub initdebugshufflecolors()
        ReDim debugshufflecolors(debugstringcolors.Length - 1)
        atscommon.CommonShared.RandomGetBytes(debugshufflecolors)
        Dim shuffleindex As Double = 256 / debugstringcolors.Length
        For index As Integer = 0 To debugshufflecolors.Length - 1
            debugshufflecolors(index) = CType(Int(debugshufflecolors(index) / shuffleindex), Byte)
        Next
    End Sub

    ''' <summary>
    ''' IDs cycle through the 39 slots, so IDs 1 and 40 share a color for as long as the shuffle
    ''' lasts.
    ''' </summary>
    Private Function getcolorforid(id As Integer) As Color
        Dim shuffleindex As Integer = (id - 1) Mod debugstringcolors.Length
        Dim colorindex As Integer = debugshufflecolors(shuffleindex)
        Return colorfromhex(debugstringcolors(colorindex))
    End Function

    Private Function colorfromhex(hexcolor As String) As Color
        Dim red As Byte = atscommon.CommonShared.FromHex(hexcolor, 0)
        Dim green As Byte = atscommon.CommonShared.FromHex(hexcolor, 2)
        Dim blue As Byte = atscommon.CommonShared.FromHex(hexcolor, 4)
        Return Color.FromArgb(red, green, blue)
    End Function

    ''' <summary>
    ''' A weighted brightness of the background decides the text color: at 186 or below it is light
    ''' text, above it dark. For example, pure red gives about 76, so WhiteSmoke.
    ''' </summary>
    Private Function gettextcolor(backcolor As Color) As Color
        Dim gray As Integer = (0.114F * backcolor.B) + (0.587F * backcolor.G) + (0.2989F * backcolor.R)
        If gray <= 186 Then Return Color.WhiteSmoke Else Return Color.DimGray
    End Function

#End Region

#Region "Events"

    Private Sub logoimagebox_DoubleClick(sender As Object, e As EventArgs) Handles logoimagebox.DoubleClick
        RaiseEvent EmptyDoubleClick(Me)
    End Sub

    Private Sub transactionlist_DoubleClick(sender As Object, e As EventArgs) Handles transactionlist.DoubleClick
        RaiseEvent TransactDoubleClick(Me)
    End Sub

#End Region

    ''' <summary>
    ''' One-shot: the timer turns itself off and redraws the control once after the initial refresh
    ''' in nativesizehandler.
    ''' </summary>
    Private Sub refreshtimer_Tick(sender As Object, e As EventArgs) Handles refreshtimer.Tick
        refreshtimer.Enabled = False
        Refresh()
    End Sub

End Class
