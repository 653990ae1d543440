' Declares the state, limits and Windows imports behind a skinned media replay form, along with
' its constructor and disposal. Replay runs through a file replay engine on a shared global timer,
' feeding a set of video viewers and an audio player, while a background index thread and a folder
' watch thread share work with the UI through queues, wait handles and flags. The fields keep the
' current file, its decryption keys and signers, the fullscreen restore layout, export progress
' and preview state between event handlers.
Imports atscommon

Partial Public Class fATSPlayer
	Inherits telmevia.fSkin

#Region " private constants "

	''' <summary>
	''' The volume slider and the decoder use separate scales, so any level passed between them must
	''' be converted from 0 to 20 into 0 to 65535 or back.
	''' </summary>
	Private Const MAXAUDIOVOLUMELEVEL As Integer = 20			'This is the maximum used by the volume slider on the ui
	Private Const MAXAUDIOVOLUMELEVELLOW As Integer = 65535		'This is the maximum sent to the decoder engine

	''' <summary>
	''' Caps how many entries the video viewer layout will create and arrange.
	''' </summary>
	Private Const MAXVIDEOVIEWERS As Integer = 16	'How many video views do we actually support
	Private Const VIDEOVIEWPADDING As Integer = 12	'This value should match the width of the left panel
	Private Const VIDEOVIEWSPACING As Integer = 2	'This is the space between viewers around the edges,

	''' <summary>
	''' Resizing the side panel must leave at least these widths for the side and the video area.
	''' </summary>
	Private Const SIDEMINIMUMWIDTH As Integer = 340
	Private Const VIDEOMINIMUMWIDTH As Integer = 200

	''' <summary>
	''' Name of the index database file used by the indexer.
	''' </summary>
	Private Const INDEXFILE As String = "ats-index.db"


#End Region

#Region " class variables "

	'decoder status information
	Private WithEvents replayengine As New FileReplayEngine(atsobservercommon.ats.globaltimer, True)
	Private audiompegplayer As pritelio.ManagedAudioMPEGPlayer
	Private mediastatus As Integer
	Private mediafolder As String
	Private mediafile As String
	Private medianame As String
	Private mediafileheader As cATSHeader
	Private mediareplaymode As Integer
	Private mediareplaydirection As Integer
	Private mediapassword As String
	Private mediasigners As System.Security.Cryptography.Pkcs.SignerInfoCollection
	Private mediacerts As System.Security.Cryptography.X509Certificates.X509Certificate2Collection
	Private mediaencryptionstatus As Integer
	Private mediaduration As Long

	''' <summary>
	''' Holds the video viewer controls that the layout arranges.
	''' </summary>
	Private videoviewers() As pritelio.BaseViewer
	Private videoselector As New lanradex.SelectionRectangle(2, telmevia.Skin.KNOWNCOLORS.SKINSELECTCOLORMODERN)
	Private videoallowupsampling As Boolean
	Private videomaintainratio As Boolean

	Private videofullscreenmode As Boolean
	''' <summary>
	''' These backup values store the windowed layout so that leaving fullscreen can restore
	''' location, size and side width.
	''' </summary>
	Private backupformlocation As Point
	Private backupformsize As Size
	Private backupvideo As Point
	Private backupside As Integer
	Private fullscreenactive As Boolean

	Private exportavirunning As Boolean
	Private exportmp4running As Boolean

	''' <summary>
	''' Separate decryption keys are held for each of the three key lengths.
	''' </summary>
	Private decryptkey128() As Byte
	Private decryptkey192() As Byte
	Private decryptkey256() As Byte
	Private modalflag As Boolean
	Private sidebarstatus As Boolean = True
	''' <summary>
	''' Starts at -1, outside any zero-based index, until an item is chosen.
	''' </summary>
	Private replayindex As Integer = -1
	Private replaydetail As Boolean
	Private replaylastdirection As Integer = 1
	''' <summary>
	''' Default step of one minute for skipping forward or back.
	''' </summary>
	Private replayskipspan As TimeSpan = TimeSpan.FromMinutes(1)

	Private dewarpinfostore As New Dictionary(Of Short, VideoDewarpInfo)
	Private dewarpindexlist As New SortedList(Of Integer, Integer)
	Private volumelevel As Integer
	Private videoroot As TreeListLevel
	Private videoplaylist As New List(Of TreeListLevel)
	Private contextcontrol As telmevia.DPIPanel
	Private contextcounter As Integer
	Private droptext As String = "droptext"
	Private searchtext As String
	Private searchflag As Boolean
	Private mediatokenid As Long
	''' <summary>
	''' Declared with upper bound 2, so it holds three byte arrays at indices 0 to 2.
	''' </summary>
	Private currentkeys(2)() As Byte
	Private currentpassword As String
	Private resizearea As Rectangle
	Private resizestart As Integer
	Private resizeside As Integer
	Private resizeflag As Boolean
	Private currentfiltertext As String
	Private currentfilterwords() As String
	Private launchreason As Integer
	Private comparer As New atscomm.NaturalComparer
	Private previewactive As Boolean
	Private previewsize As Size
	Private previewoffset As Integer

	Private exporttable As New GridData.EXPORTDataTable
	Private exportdata As atsasqlnet.SQLiteData
	Private exportkeystore As New Dictionary(Of String, Integer)


	'Indexer and filter data
	Private indexer As FileIndexer
	Private indexthread As Threading.Thread
	''' <summary>
	''' A ManualResetEvent stays signalled once set, so every wait on it returns until it is reset.
	''' </summary>
	Private indexstophandle As Threading.ManualResetEvent
	''' <summary>
	''' Both AutoResetEvents start signalled, so the first wait passes at once and each later wait
	''' blocks until the next Set.
	''' </summary>
	Private indexrunhandle As New Threading.AutoResetEvent(True)
	Private indexsynchandle As New Threading.AutoResetEvent(True)
	''' <summary>
	''' Queue(Of T) does no locking of its own, so the UI and index threads must coordinate any
	''' access to these queues.
	''' </summary>
	Private indexremovequeue As New Queue(Of String)
	Private indexaddqueue As New Queue(Of String)
	Private playviewmode As Integer
	''' <summary>
	''' Starts in blended mode, value 1.
	''' </summary>
	Private playlistmode As Integer = 1	'3 - basic, 2 - advanced, 1 - blended
	Private watchthread As Threading.Thread
	Private watchstopflag As Integer
	Private watchloadflag As Integer

	'Preview data
	Private previewrow As Integer = Integer.MinValue
	Private previewimage As Bitmap
	Private previewloaded As Boolean

#End Region

#Region " native methods "

	''' <summary>
	''' The change handle is signalled when the watched folder changes, FindNextChangeNotification
	''' re-arms it, WaitForSingleObject waits with a millisecond timeout and
	''' FindCloseChangeNotification releases it.
	''' </summary>
	Private Declare Ansi Function FindFirstChangeNotificationA Lib "Kernel32.dll" (ByVal pathname As String, ByVal watchsubtree As Boolean, ByVal notifyfilter As UInteger) As IntPtr
	Private Declare Ansi Function FindNextChangeNotification Lib "Kernel32.dll" (ByVal changehandle As IntPtr) As Integer
	Private Declare Ansi Function FindCloseChangeNotification Lib "Kernel32.dll" (ByVal changehandle As IntPtr) As Integer
	Private Declare Ansi Function WaitForSingleObject Lib "Kernel32.dll" (ByVal handle As IntPtr, ByVal milliseconds As UInteger) As UInteger

#End Region

#Region " windows form designer & ressources "

	Public Sub New()
		InitializeComponent()
		' Runs after InitializeComponent, so the skin base class sees every control already
		' created.
		MyBase.afterinitialize()
	End Sub

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			' Sits in Finally so base disposal still runs if disposing the components throws.
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' Designer-created controls whose events the form handles through WithEvents.
	''' </summary>
	Friend WithEvents mainreplaycontroller As pritelio.ReplayController
	Friend WithEvents SSlider1 As telmevia.SkinSlider
	Friend WithEvents timelabel As telmevia.SkinGDILabel
	Friend WithEvents videomenu As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents dewarppanoramabutton As telmevia.SkinButton
	Friend WithEvents dewarpquadbutton As telmevia.SkinButton
	Friend WithEvents dewarpsinglebutton As telmevia.SkinButton
	Friend WithEvents dewarpnobutton As telmevia.SkinButton
	Friend WithEvents hidesidebutton As telmevia.SkinButton
	Friend WithEvents dewarppanel As telmevia.DPIPanel
#End Region

End Class
