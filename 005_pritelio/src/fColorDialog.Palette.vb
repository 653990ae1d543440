' Holds the palette state for a color dialog form: a fixed table of 117 hex color strings, label
' arrays sized for those preset swatches and 26 custom swatches, a list of custom colors and the
' currently selected color. The constructor builds the designer controls before calling the base
' form's post-initialization hook.
Imports DevExpress.XtraEditors.Controls
Imports atsobservercommon

Partial Public Class fColorDialog
    Inherits telmevia.fSkin

    ''' <summary>
    ''' The upper bound 116 gives 117 slots, and Visual Basic requires the initializer to supply
    ''' exactly that many strings.
    ''' </summary>
    Private basiccolors() As String = New String(116) {"330000", "331900", "333300", "193300", "003300", "003319", "003333", "001933", "000033", "190033", "330033", "330019", "000000", "660000", "663300", "666600", "336600", "006600", "006633", "006666", "003366", "000066", "330066", "660066", "660033", "202020", "990000", "994C00", "999900", "336600", "009900", "00994C", "009999", "004C99", "000099", "4C0099", "990099", "99004C", "404040", "CC0000", "CC6600", "CCCC00", "66CC00", "00CC00", "00CC66", "00CCCC", "0066CC", "0000CC", "6600CC", "CC00CC", "CC0066", "606060", "FF0000", "FF8000", "FFFF00", "80FF00", "00FF00", "00FF80", "00FFFF", "0080FF", "0000FF", "7F00FF", "FF00FF", "FF007F", "808080", "FF3333", "FF9933", "FFFF33", "99FF33", "33FF33", "33FF99", "33FFFF", "3399FF", "3333FF", "9933FF", "FF33FF", "FF3399", "A0A0A0", "FF6666", "FFB266", "FFFF66", "B2FF66", "66FF66", "66FFB2", "66FFFF", "66B2FF", "6666FF", "B266FF", "FF66FF", "FF66B2", "C0C0C0", "FF9999", "FFCC99", "FFFF99", "CCFF99", "99FF99", "99FFCC", "99FFFF", "99CCFF", "9999FF", "CC99FF", "FF99FF", "FF99CC", "E0E0E0", "FFCCCC", "FFE5CC", "FFFFCC", "E5FFCC", "CCFFCC", "CCFFE5", "CCFFFF", "CCE5FF", "CCCCFF", "E5CCFF", "FFCCFF", "FFCCE5", "FFFFFF"}
    ''' <summary>
    ''' Uses the same upper bound as basiccolors, so each color index has a matching label slot.
    ''' </summary>
    Private basiclabels(116) As Label ' 基本颜色标签数组
    Private customlabels(25) As Label ' 自定义颜色标签数组
    Private customcolorlist As New List(Of Color) ' 自定义颜色集合
    ''' <summary>
    ''' Defaults to the RGB gray 198, 198, 198 until a color is picked.
    ''' </summary>
    Private selectedcolor As Color = Color.FromArgb(198, 198, 198) ' 选中的颜色

    Public Sub New()
        InitializeComponent()
        ' Called only after InitializeComponent has created the designer controls.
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
            ' Sits in Finally so the base form is still disposed if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
