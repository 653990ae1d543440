' Declares the designer-side part of a skinned form with one row of filter-building controls: a
' text box, a column combo box with its label, four radio buttons for the match kind, and a panel
' of numeric operator buttons, plus leave, confirm and next buttons. Private arrays typed per
' control kind sit beside these fields for later assignment. The constructor builds the designer
' controls before afterinitialize runs, so afterinitialize can use them.
Imports System.ComponentModel
Imports atscommon.utilities
Imports atscommon.utf8string
Imports atscommon.constants
Imports atscommon.DynamicEventItem
Imports atscommon.commonexception
Imports atsobservercommon.observercommonexception

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class fBuilder
    Inherits telmevia.fSkin

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach handlers to these controls, and Friend exposes them
    ''' within the assembly.
    ''' </summary>
    Friend WithEvents buildtextbox0 As telmevia.SkinTextBox
    Friend WithEvents leavebutton As telmevia.SkinButton
    Friend WithEvents confirmbutton As telmevia.SkinButton
    Friend WithEvents nextbutton As telmevia.SkinButton
    Friend WithEvents columnlabel0 As System.Windows.Forms.Label
    Friend WithEvents columncombo0 As telmevia.SkinComboBox
    Friend WithEvents regexradio0 As telmevia.SkinRadioButton
    Friend WithEvents numericradio0 As telmevia.SkinRadioButton
    Friend WithEvents wildradio0 As telmevia.SkinRadioButton
    Friend WithEvents textradio0 As telmevia.SkinRadioButton
    Friend WithEvents numpanel0 As System.Windows.Forms.Panel
    Friend WithEvents numopbutton07 As telmevia.SkinButton
    Friend WithEvents numopbutton06 As telmevia.SkinButton
    Friend WithEvents numopbutton00 As telmevia.SkinButton
    Friend WithEvents numopbutton05 As telmevia.SkinButton
    Friend WithEvents numopbutton01 As telmevia.SkinButton
    Friend WithEvents numopbutton04 As telmevia.SkinButton

    ''' <summary>
    ''' Public, so code outside the form can read or set it directly.
    ''' </summary>
    Public resultfilter As String

    ''' <summary>
    ''' These arrays have no size and stay Nothing until assigned, so indexing one earlier throws
    ''' NullReferenceException.
    ''' </summary>
    Private buildpanels() As Panel
    Private buildcombos() As telmevia.SkinComboBox
    Private buildtextboxes() As telmevia.SkinTextBox
    Private textpanels() As Panel
    Private wildpanels() As Panel
    Private numpanels() As Panel
    Private regexpanels() As Panel
    Private textradios() As telmevia.SkinRadioButton
    Private wildradios() As telmevia.SkinRadioButton
    Private numericradios() As telmevia.SkinRadioButton
    Private regexradios() As telmevia.SkinRadioButton
    Private textbuttons() As telmevia.SkinButton

    Private setupfilter As String
    Private setupcolumns As Boolean
    Private setupcolumnlist As IList(Of String)

    ''' <summary>
    ''' A new instance is created for each form.
    ''' </summary>
    Private testitem As New atscommon.DynamicEventItem
    Private blockautotextchange As Boolean

    Private blockautoradiochange As Boolean

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        afterinitialize()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the container throws; the
        ' container can be Nothing when the designer created no components.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
