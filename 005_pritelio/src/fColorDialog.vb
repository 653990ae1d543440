' Declares the fields of a skinned color picker form: buttons, a spin editor, header and body
' panels for the RGB, sample, basic and custom color areas, an image box and a series of basic
' color labels. The current color is kept as hue, saturation and lightness in Single fields, and
' the Shlwapi ColorRGBToHLS and ColorHLSToRGB calls are imported for conversion. Those calls use a
' COLORREF with red in the low byte and put each HLS component on a 0 to 240 scale, so the Single
' values have to be rescaled in both directions; for example, a hue of 180 degrees is 180 × 240 /
' 360 = 120.
Partial Public Class fColorDialog
    Inherits telmevia.fSkin

#Region "Variable Defination"

    ''' <summary>
    ''' Container used by the standard WinForms designer pattern to dispose non-control components
    ''' together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods with a Handles clause on this field receive its events, and the same
    ''' applies to every control field below.
    ''' </summary>
    Friend WithEvents confirmbutton As telmevia.SkinButton
    Friend WithEvents leavebutton As telmevia.SkinButton
    ''' <summary>
    ''' Spin editor whose working state the spineditlock flag below describes, according to that
    ''' field's comment.
    ''' </summary>
    Friend WithEvents rspinedit As telmevia.SkinSpinEdit
    ''' <summary>
    ''' Each area has a header panel holding its label; the RGB, basic and custom areas also have a
    ''' main panel.
    ''' </summary>
    Friend WithEvents rgbheadpanel As lanradex.CoreFixPanel
    Friend WithEvents rgblabel As System.Windows.Forms.Label
    Friend WithEvents rgbmainpanel As lanradex.CoreFixPanel
    Friend WithEvents sampleheadpanel As lanradex.CoreFixPanel
    Friend WithEvents samplelabel As System.Windows.Forms.Label
    Friend WithEvents basicheadpanel As lanradex.CoreFixPanel
    Friend WithEvents basiclabel As System.Windows.Forms.Label
    Friend WithEvents basicmainpanel As lanradex.CoreFixPanel
    Friend WithEvents customheadpanel As lanradex.CoreFixPanel
    Friend WithEvents customlabel As System.Windows.Forms.Label
    Friend WithEvents custommainpanel As lanradex.CoreFixPanel
    Friend WithEvents hsbox As atsobservercommon.SkinImageBox
    ''' <summary>
    ''' The labels are named by numeric suffix and declared out of numeric order, so a label's
    ''' position in this list says nothing about which palette entry it shows.
    ''' </summary>
    Friend WithEvents basiclabel1 As System.Windows.Forms.Label
    Friend WithEvents basiclabel4 As System.Windows.Forms.Label
    Friend WithEvents basiclabel3 As System.Windows.Forms.Label
    Friend WithEvents basiclabel2 As System.Windows.Forms.Label
    Friend WithEvents basiclabel13 As System.Windows.Forms.Label
    Friend WithEvents basiclabel12 As System.Windows.Forms.Label
    Friend WithEvents basiclabel11 As System.Windows.Forms.Label
    Friend WithEvents basiclabel10 As System.Windows.Forms.Label
    Friend WithEvents basiclabel9 As System.Windows.Forms.Label
    Friend WithEvents basiclabel8 As System.Windows.Forms.Label
    Friend WithEvents basiclabel7 As System.Windows.Forms.Label
    Friend WithEvents basiclabel6 As System.Windows.Forms.Label
    Friend WithEvents basiclabel5 As System.Windows.Forms.Label
    ''' <summary>
    ''' The suffix 117 equals BASICCOUNT, the declared number of basic palette colors.
    ''' </summary>
    Friend WithEvents basiclabel117 As System.Windows.Forms.Label
    Friend WithEvents basiclabel116 As System.Windows.Forms.Label
    Friend WithEvents basiclabel115 As System.Windows.Forms.Label
    Friend WithEvents basiclabel114 As System.Windows.Forms.Label
    Friend WithEvents basiclabel113 As System.Windows.Forms.Label
    Friend WithEvents basiclabel112 As System.Windows.Forms.Label
    Friend WithEvents basiclabel111 As System.Windows.Forms.Label
    Friend WithEvents basiclabel110 As System.Windows.Forms.Label
    Friend WithEvents basiclabel109 As System.Windows.Forms.Label
    Friend WithEvents basiclabel108 As System.Windows.Forms.Label
    Friend WithEvents basiclabel107 As System.Windows.Forms.Label
    Friend WithEvents basiclabel106 As System.Windows.Forms.Label
    Friend WithEvents basiclabel105 As System.Windows.Forms.Label
    Friend WithEvents basiclabel104 As System.Windows.Forms.Label
    Friend WithEvents basiclabel103 As System.Windows.Forms.Label
    Friend WithEvents basiclabel102 As System.Windows.Forms.Label
    Friend WithEvents basiclabel101 As System.Windows.Forms.Label
    Friend WithEvents basiclabel100 As System.Windows.Forms.Label
    Friend WithEvents basiclabel99 As System.Windows.Forms.Label
    Friend WithEvents basiclabel98 As System.Windows.Forms.Label
    Friend WithEvents basiclabel97 As System.Windows.Forms.Label
    Friend WithEvents basiclabel96 As System.Windows.Forms.Label
    Friend WithEvents basiclabel95 As System.Windows.Forms.Label
    Friend WithEvents basiclabel94 As System.Windows.Forms.Label
    Friend WithEvents basiclabel93 As System.Windows.Forms.Label
    Friend WithEvents basiclabel92 As System.Windows.Forms.Label
    Friend WithEvents basiclabel91 As System.Windows.Forms.Label
    Friend WithEvents basiclabel90 As System.Windows.Forms.Label
    Friend WithEvents basiclabel89 As System.Windows.Forms.Label
    Friend WithEvents basiclabel88 As System.Windows.Forms.Label
    Friend WithEvents basiclabel87 As System.Windows.Forms.Label
    Friend WithEvents basiclabel86 As System.Windows.Forms.Label
    Friend WithEvents basiclabel85 As System.Windows.Forms.Label
    Friend WithEvents basiclabel84 As System.Windows.Forms.Label
    Friend WithEvents basiclabel83 As System.Windows.Forms.Label
    Friend WithEvents basiclabel82 As System.Windows.Forms.Label
    Friend WithEvents basiclabel81 As System.Windows.Forms.Label

    '系统调色板基本颜色的数目,具体的颜色编码
    Private Const BASICCOUNT As Integer = 117
    '自定义调色板基本颜色的数目
    Private Const CUSTOMCOUNT As Integer = 26
    '基本调色板的控件
    '调色板SpinEdit工作状态,是否封锁
    Private spineditlock As Boolean
    '色相(0~360度,默认0,0代表红色),饱和度(0~1,默认1,0代表无色)，亮度(0~1,默认0.5,0是黑色,1为白色)
    Private currenthue As Single
    ''' <summary>
    ''' Saturation on a 0 to 1 scale, while the Shlwapi calls use 0 to 240, so a full saturation of
    ''' 1 corresponds to 240. Like any Single field it starts at 0, not at the default of 1 named
    ''' above, until a value is assigned.
    ''' </summary>
    Private currentsaturation As Single
    ''' <summary>
    ''' Lightness on a 0 to 1 scale; 0.5 maps to 0.5 × 240 = 120 on the API's luminance scale, and
    ''' the field starts at 0 until a value is assigned.
    ''' </summary>
    Private currentlightness As Single
    ''' <summary>
    ''' Flag linked by name to hsbox; it starts as False.
    ''' </summary>
    Private hsboxinaction As Boolean
    ''' <summary>
    ''' Companion flag to hsboxinaction; it also starts as False.
    ''' </summary>
    Private lboxinaction As Boolean
    ''' <summary>
    ''' Array of colors that is Nothing until one is assigned, so indexing it earlier throws
    ''' NullReferenceException.
    ''' </summary>
    Private lumgradient As Color()

#End Region

    ''' <summary>
    ''' 获取色彩相关信息
    ''' </summary>
    ''' <param name="rgb">颜色的值</param>
    ''' <param name="Hue">色相值</param>
    ''' <param name="Luminance">亮度</param>
    ''' <param name="Saturation">饱和度</param>
    <System.Runtime.InteropServices.DllImport("Shlwapi.dll", EntryPoint:="ColorRGBToHLS", ExactSpelling:=True, SetLastError:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi)> _
    Private Shared Sub ColorRGBToHLS(ByVal rgb As UInteger, ByRef hue As UShort, ByRef luminance As UShort, ByRef saturation As UShort)
    End Sub

    ''' <summary>
    ''' 获取颜色值
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("Shlwapi.dll", EntryPoint:="ColorHLSToRGB", ExactSpelling:=True, SetLastError:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi)> _
    Private Shared Function ColorHLSToRGB(ByVal hue As UShort, ByVal luminance As UShort, ByVal saturation As UShort) As UInteger
    End Function

End Class
