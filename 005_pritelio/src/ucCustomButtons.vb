' Declares the designer-side half of a user control that holds 46 custom buttons and two labels,
' and exposes a ButtonClicked event to whatever hosts it. Dispose runs the control's own
' userdispose cleanup first, then releases the designer component container, then the base
' control. The constants give a grid limit of columns and rows, and the private fields hold
' selection, row count, edit-mode and DPI-awareness state.
Imports lanradex
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ucCustomButtons
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' This runs on every Dispose call, whether disposing is True or False, and before the Try
        ' block, so its cleanup happens while components and the base control are still intact.
        Me.userdispose()
        Try
            ' The components container is disposed only on an explicit Dispose, not on the
            ' finalizer path, and only if it was created.
            If disposing AndAlso Not components Is Nothing Then
                components.Dispose()
            End If
        Finally
            ' Because this sits in Finally, base disposal still runs even when components.Dispose
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' SButton165 through SButton210 are declared WithEvents so that handler methods can attach to
    ''' them with Handles clauses.
    ''' </summary>
    Friend WithEvents SButton165 As telmevia.sButton
    Friend WithEvents SButton166 As telmevia.sButton
    Friend WithEvents SButton167 As telmevia.sButton
    Friend WithEvents SButton168 As telmevia.sButton
    Friend WithEvents SButton169 As telmevia.sButton
    Friend WithEvents SButton170 As telmevia.sButton
    Friend WithEvents SButton171 As telmevia.sButton
    Friend WithEvents SButton172 As telmevia.sButton
    Friend WithEvents SButton173 As telmevia.sButton
    Friend WithEvents SButton174 As telmevia.sButton
    Friend WithEvents SButton175 As telmevia.sButton
    Friend WithEvents SButton176 As telmevia.sButton
    Friend WithEvents SButton177 As telmevia.sButton
    Friend WithEvents SButton178 As telmevia.sButton
    Friend WithEvents SButton179 As telmevia.sButton
    Friend WithEvents SButton180 As telmevia.sButton
    Friend WithEvents SButton181 As telmevia.sButton
    Friend WithEvents SButton182 As telmevia.sButton
    Friend WithEvents SButton183 As telmevia.sButton
    Friend WithEvents SButton184 As telmevia.sButton
    Friend WithEvents SButton185 As telmevia.sButton
    Friend WithEvents SButton186 As telmevia.sButton
    Friend WithEvents SButton187 As telmevia.sButton
    Friend WithEvents SButton188 As telmevia.sButton
    Friend WithEvents SButton189 As telmevia.sButton
    Friend WithEvents SButton190 As telmevia.sButton
    Friend WithEvents SButton191 As telmevia.sButton
    Friend WithEvents SButton192 As telmevia.sButton
    Friend WithEvents SButton193 As telmevia.sButton
    Friend WithEvents SButton194 As telmevia.sButton
    Friend WithEvents SButton195 As telmevia.sButton
    Friend WithEvents SButton196 As telmevia.sButton
    Friend WithEvents SButton197 As telmevia.sButton
    Friend WithEvents SButton198 As telmevia.sButton
    Friend WithEvents SButton199 As telmevia.sButton
    Friend WithEvents SButton200 As telmevia.sButton
    Friend WithEvents SButton201 As telmevia.sButton
    Friend WithEvents SButton202 As telmevia.sButton
    Friend WithEvents SButton203 As telmevia.sButton
    Friend WithEvents SButton204 As telmevia.sButton
    Friend WithEvents SButton205 As telmevia.sButton
    Friend WithEvents SButton206 As telmevia.sButton
    Friend WithEvents SButton207 As telmevia.sButton
    Friend WithEvents SButton208 As telmevia.sButton
    Friend WithEvents SButton209 As telmevia.sButton
    Friend WithEvents SButton210 As telmevia.sButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

    ''' <summary>
    ''' Subscribers receive button-click notifications through this event, with the signature
    ''' defined by ButtonClickedEventHandler.
    ''' </summary>
    Public Event ButtonClicked As ButtonClickedEventHandler

    ''' <summary>
    ''' A grid of 15 columns by 14 rows allows at most 15 × 14 = 210 cells.
    ''' </summary>
    Public Const MAXCOLUMNS As Integer = 15
    Public Const MAXROWS As Integer = 14
    ''' <summary>
    ''' These start at 0 and False, the Visual Basic defaults for Integer and Boolean, until the
    ''' control's code assigns them.
    ''' </summary>
    Private selectedbuttonproperty As Integer
    Private rowcount As Integer
    Private editmode As Boolean
    Private isdpiaware As Boolean

End Class
