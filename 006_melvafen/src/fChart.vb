' Holds the declarations and lifecycle code of a chart form built on telmevia.fSkin: the skinned
' input controls and DevExpress chart it hosts, the nested sorted maps for chart data, and the
' current chart settings, constants, profile lists and export state. Construction runs
' InitializeComponent first and afterinitialize second. Dispose releases the components container
' and then hands off to the base form. Field initializers such as the maps, color tables and
' exportmetasearchid are evaluated before the constructor body.
Imports System.IO
Imports System.Threading
Imports System.Data.SqlClient
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraCharts.Printing
Imports DevExpress.XtraPrinting
Imports pelbera.Channels
Imports atsasqlnet.ConfigConstants
Imports atscommon
Imports atscommon.BaseDecode
Imports atscommon.ColorShared
Imports atscommon.RoundingShared
Imports atscommon.XmlShared
Imports atscommon.StringShared
Imports DevExpress.Data
Imports DevExpress.XtraEditors
Imports lanradex.ControlsShared
Imports atscommon.FileShared

Partial Public Class fChart
    Inherits telmevia.fSkin

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even if disposing the components container
        ' throws, so the base form's own cleanup is never skipped.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), not
            ' during finalization, and the Nothing check covers the case where no container was
            ' assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents fromdateedit As telmevia.SkinDateEdit
    Friend WithEvents fromlabel As System.Windows.Forms.Label
    Friend WithEvents dividecombo As telmevia.SkinComboBox
    Friend WithEvents dividelabel As System.Windows.Forms.Label
    Friend WithEvents typelabel As System.Windows.Forms.Label
    Friend WithEvents typecombo As telmevia.SkinComboBox
    Friend WithEvents relativecheckbox As telmevia.SkinCheckBox
    Friend WithEvents printbutton As telmevia.SkinButton
    Friend WithEvents pointscheckbox As telmevia.SkinCheckBox
    Friend WithEvents loadingimage As System.Windows.Forms.PictureBox
    Friend WithEvents colorlabel As System.Windows.Forms.Label
    Friend WithEvents schemecombo As telmevia.SkinComboBox
    Friend WithEvents mainchartcontrol As DevExpress.XtraCharts.ChartControl
    Friend WithEvents separatecheckbox As telmevia.SkinCheckBox
    Friend WithEvents indexcombo As telmevia.SkinComboBox
    Friend WithEvents checkbox3D As telmevia.SkinCheckBox
    Friend WithEvents axislabel As System.Windows.Forms.Label
    Friend WithEvents axiscombo As telmevia.SkinComboBox
    Friend WithEvents tolabel As System.Windows.Forms.Label
    Friend WithEvents todateedit As telmevia.SkinDateEdit
    Friend WithEvents exportbutton As telmevia.SkinButton
    Friend WithEvents serieslabel As System.Windows.Forms.Label
    Friend WithEvents namebutton As telmevia.SkinButton
    Friend WithEvents chartlabel As System.Windows.Forms.Label
    Friend WithEvents resettimer As System.Windows.Forms.Timer
    Friend WithEvents chartsavedialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents totalcheckbox As telmevia.SkinCheckBox
    Friend WithEvents fromtimeedit As telmevia.SkinTimeEdit
    Friend WithEvents totimeedit As telmevia.SkinTimeEdit

    'operational maps and storage
    Private metadataflag As Boolean
    Private metaexternal As Boolean
    Private metaservercontext As Short
    Private metadeviceorobjectdata As String
    Private metasourceorelementdata As String
    Private metausemap As Boolean
    Private metasourceuserdata As String
    Private initialfirstdate As Date
    Private initiallastdate As Date

    'server and device maps
    Private chartdatastore As New SortedDictionary(Of Integer, SortedDictionary(Of Integer, SortedDictionary(Of SourceInteger, Integer)))
    Private chartdevicestore As New SortedDictionary(Of Integer, Integer)
    Private chartsourcestore As New SortedDictionary(Of SourceInteger, String)
    Private chartpredatastore As New Dictionary(Of String, Integer)
    Private charttextdevicemap As New Dictionary(Of Long, Integer)
    ''' <summary>
    ''' OrdinalIgnoreCase makes names that differ only in letter case, such as "Main" and "MAIN",
    ''' share one entry. Ordering follows character codes rather than culture rules.
    ''' </summary>
    Private charttextsourcemap As New SortedDictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
    Private charttextsourcelist As New List(Of String)
    Private charttextid As Integer

    'current chart parameters
    Private isloaded As Boolean
    Private chartfirstdatebase As Date
    Private chartlastdatebase As Date
    Private chartfirstdateexact As Date
    Private chartlastdateexact As Date
    Private chartperiod As Integer
    ''' <summary>
    ''' Starts at -1 rather than the default 0, so before a type is assigned it differs from every
    ''' non-negative value.
    ''' </summary>
    Private charttype As Integer = -1
    Private chartxaxis As Integer
    Private chartcolorscheme As Integer
    Private chartcolorindex As Integer
    Private chartrelative As Boolean
    Private chartshowdatapoints As Boolean
    Private chartseparatepoints As Boolean
    Private chartshow3D As Boolean

    'chart constants
    Private Const CHARTMAXDAYS As Integer = 95
    Private Const EXPORTPAGECOUNT As Integer = 1000
    Private Const CHARTPRESSWIDTH As Integer = 2000
    Private Const MAXSOURCESINTERNAL As Integer = 1000
    Private Const MAXSOURCESCHART As Integer = 15
    Private Const OTHER As String = "[OTHER]"

    'chart value definitions from the xtracharts library
    Private chartcolorschemes() As String = New String() {"Default", "Office", "Verve", "Grayscale", "Blue Warm", "Opulent", "Pastel Kit", "Technic", "Urban"}
    Private chartcolorcount() As Integer = New Integer() {13, 7, 7, 3, 7, 7, 13, 7, 7}
    Private charttitle As String = ""

    'search variables
    Private eventlock As Boolean

    'main function task instances
    Private exporttask As Task
    Private exportdatacount As Integer

    'control array for set display
    Private chartcontrols() As Control

    'metadata file information
    Private metadatakey As String = "" 'the key for the selected profile
    Private metachangeflag As Boolean 'a flag for a change in the metadata (change in text selection)
    Private metadatalist As List(Of String) = New List(Of String)
    Private profileidlist As List(Of Integer) = New List(Of Integer)
    Private profilenamelist As List(Of String) = New List(Of String)
    Private profiledescriptionlist As List(Of String) = New List(Of String)
    Private profileflag As Boolean 'whether there was a selected profile or not
    Private defaultmatrix() As Double

    'management dialog reference
    Private managedialog As fReportManage

    'search metavariables
    Private exportmetasearchid As Long = CommonShared.GetInitialValue(100)
    Private exportmetafirsttimestamp As Long
    Private exportmetalasttimestamp As Long
    Private exportmetatimestamp As Long
    Private exportmetadataoffset As Integer
    Private exportrunning As Boolean

    ''' <summary>
    ''' The order matters here: afterinitialize is called only after InitializeComponent, so its
    ''' work runs once the designer setup is done.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Call afterinitialize()

    End Sub

End Class
