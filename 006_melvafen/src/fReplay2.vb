' Holds the state of a replay form built on fSkin: fixed limits, the events it raises, and fields
' for media preview, record and meta search paging, alarm tables, export, chart and data
' expressions. Only declarations appear here, so each field starts at its default value (Nothing,
' zero or False) until assigned, and any code that reads it must handle that default.
Imports System.ComponentModel
Imports System.Threading
Imports System.IO
Imports telnotro
Imports pelbera
Imports atscommon
Imports pritelio
Imports telmevia
Imports System.Drawing.Imaging
Imports atscomm
Imports DevExpress.XtraGrid.Columns
Imports atsobservercommon
Imports lanradex
Imports System.Drawing

Partial Public Class fReplay2
    Inherits fSkin

#Region "Declarations"

    ' identifiers
    Public chartdialog As fChart

    ' constants
    Private Const RECORDVIEWERCOUNT As Integer = 12
    Private Const METAVIEWERCOUNT As Integer = 16

    Private Const VIEWSPACER As Integer = 2

    ''' <summary>
    ''' Each mask is a single bit: 1073741824 is 2^30 and 2147483648 is 2^31. The two never overlap,
    ''' so both can be kept in one UInteger and tested separately with And. The UI suffix is needed
    ''' because 2147483648 is beyond the Integer range.
    ''' </summary>
    Private Const EVENTBITMASK As UInteger = 1073741824UI
    Private Const BOOKMARKBITMASK As UInteger = 2147483648UI

    Private Const MAXTOTALCOMMENTLENGTH As Integer = 4096

    Private Const EXPORTPAGECOUNT As Integer = 1000

    Private Const MAXALARMDAYRANGE As Integer = 400

    ''' <summary>
    ''' Declared Long to match the Long preview and meta timestamp fields below, so arithmetic with
    ''' them needs no widening.
    ''' </summary>
    Private Const PREVIEWRANGE As Long = 600000000L


    ''' <summary>
    ''' In VB, RaiseEvent does nothing when no handler is attached, so a subscriber for any of these
    ''' events is optional.
    ''' </summary>
    Public Event SaveSnapshot As SaveSnapshotEventHandler
    Public Event MediaDownload As MediaDownloadEventHandler
    Public Event ReplayDevice As ReplayDeviceEventHandler
    Public Event ReplayEvent As ReplayEventEventHandler
    Public Event CheckDualLogin As CheckDualLoginEventHandler

    Public Event SceneHelp As SceneHelpEventHandler

#End Region

#Region "Form Code"

    ' fields
    Private mediapreviewreceiver As cMediaReceiver
    Private mediapreviewconnectionid As Long

    ' arrays
    Private medialockcontrols() As Control
    Private savedrecordrows() As atsobservercommon.galvefen.RecordRow
    Private daycolumns() As Integer
    Private dayselected As Integer
    Private daytable As DataTable
    Private hourtable As DataTable

    Private recordviewers() As BaseViewer
    Private metaviewers() As LiveViewer

    ' selectors
    Private recordselector As SelectionRectangle
    ''' <summary>
    ''' Like every Integer field, this starts at 0, which is also a valid array index, so its value
    ''' alone cannot show whether a selection was ever made.
    ''' </summary>
    Private recordselectedindex As Integer

    Private metaselector As SelectionRectangle
    Private metaselectedindex As Integer

#End Region

#Region "Alarm"

    ' fields
    Private alarmlockcontrols() As Control

    ''' <summary>
    ''' Date fields default to Date.MinValue until assigned, so a range built from them before
    ''' assignment is empty rather than an error.
    ''' </summary>
    Private alarmfirstday As Date
    Private alarmlastday As Date

    Private alarmdaycount As Integer

    ' tables
    Private alarmexgridtable As GridData.ALARMEXDataTable
    Private metalisttable As GridData.METALISTDataTable
    Private eventlisttable As GridData.EVENTLISTDataTable
    Private bookmarktable As GridData.BOOKMARKDataTable
    Private metadevicetable As GridData.METADEVICEDataTable

#End Region

#Region "Global Variables"

    Private minutetext As String
    Private loadingtext As String
    Private accepttext As String

    Private previewservercontext As Short
    Private previewisbackup As Boolean

    ' Preview
    Private previewfirststamp As Long
    Private previewlaststamp As Long
    Private previewdeviceid As Short
    Private previewresolution As Integer
    Private previewnanoresolution As Long
    Private previewmediaflag As Boolean

    Private previewcounter As Integer
    Private previewpanelactive As Boolean
    Private previewrecordlimit As Integer
    Private previewpermissionset As Integer

#End Region

#Region "Search"

    ' Records
    Private mediasearchreceiver As cMediaReceiver

    ' Events
    Private eventsflag As Boolean

    ' Bookmarks
    Private bookmarksflag As Boolean


    ' Alarm
    Private alarmsflag As Boolean

    ' List

    ' Device search

    ' Replay grids

    ' Search Control variables
    ' Record
    Private pageindex As Integer
    ''' <summary>
    ''' Stays Nothing until a list is created; calling Add or Count before that throws
    ''' NullReferenceException.
    ''' </summary>
    Private pagetimelist As List(Of Long)

    ' Meta
    Private metaadmincentralizeindex As Integer
    Private metaadminobjectindex As Integer
    Private metasearchcontext As Integer

    Private metaservercontext As Short
    Private metasearchid As Long
    Private metadeviceorobjectdata As String
    Private metasourceorelementdata As String
    Private metasourceuserdata As String
    Private metafirsttimestamp As Long
    Private metalasttimestamp As Long
    Private metasearchstyle As Integer
    Private metasearchcount As Integer
    Private metasearchpageoffset As Integer
    Private metasearchtimestamp As Long
    Private metasearchdataoffset As Integer
    ''' <summary>
    ''' metasearchrunning and the other Boolean flags start False, so nothing counts as running
    ''' until code sets them.
    ''' </summary>
    Private metasearchrunning As Boolean

    Private searchtotallist As List(Of SearchResult)
    Private searchvideopage() As SearchResult
    Private searchresultcount As Integer

    ' Search Restriction
    Private searchrestrictioncontext As Short
    ''' <summary>
    ''' Keyed by Short, like searchrestrictioncontext. Reading a missing key through the indexer
    ''' throws KeyNotFoundException; TryGetValue returns False instead.
    ''' </summary>
    Private searchrestrictionstore As Dictionary(Of Short, Object)

#End Region

#Region "Export"

    ' writer
    Private exportwriter As StreamWriter

    ' meta
    Private exportmetaservercontext As Short
    Private exportmetasearchid As Long
    Private exportmetadeviceorobjectdata As String
    Private exportmetasourceorelementdata As String
    Private exportmetasourceuserdata As String
    Private exportmetafirsttimestamp As Long
    Private exportmetalasttimestamp As Long
    Private exportmetatimestamp As Long
    Private exportmetadataoffset As Integer
    Private exportrunning As Boolean

#End Region

#Region "Chart"
    Private chartset As Boolean
    Private chartexternal As Boolean
    Private chartservercontext As Short
    Private chartdeviceorobjectdata As String
    Private chartsourceorelementdata As String
    Private chartsourceuserdata As String
#End Region

#Region "Data"

    Private dataexpression As DynamicExpression
    ''' <summary>
    ''' SortedList keeps its keys ordered by the default string comparer. Calling Add with a key
    ''' that is already present throws ArgumentException, while assigning through the indexer
    ''' replaces the existing value.
    ''' </summary>
    Private datacolumnhintlist As SortedList(Of String, String)
#End Region


#Region "Components"

    'Required by the Windows Form Designer
    Private components As IContainer

#End Region

End Class
