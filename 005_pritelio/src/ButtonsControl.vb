' Holds the designer-side fields of a skinned user control: forty-six skinned buttons, a label, a
' flow panel and a message text box. They are all declared WithEvents, so handler methods
' elsewhere in the class can attach to them with Handles clauses. The class also declares a
' ButtonClicked event, a row-limit constant and private state for selection, edit mode, row count,
' text display and a tooltip.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ButtonsControl
    Inherits telmevia.SkinUserControl

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The declaration order is button151, then the descending runs 180–166, 195–181 and 210–196;
    ''' nothing here ties these numbers to positions in the layout.
    ''' </summary>
    Friend WithEvents button151 As telmevia.SkinButton
    Friend WithEvents button180 As telmevia.SkinButton
    Friend WithEvents button179 As telmevia.SkinButton
    Friend WithEvents button178 As telmevia.SkinButton
    Friend WithEvents button177 As telmevia.SkinButton
    Friend WithEvents button176 As telmevia.SkinButton
    Friend WithEvents button175 As telmevia.SkinButton
    Friend WithEvents button174 As telmevia.SkinButton
    Friend WithEvents button173 As telmevia.SkinButton
    Friend WithEvents button172 As telmevia.SkinButton
    Friend WithEvents button171 As telmevia.SkinButton
    Friend WithEvents button170 As telmevia.SkinButton
    Friend WithEvents button169 As telmevia.SkinButton
    Friend WithEvents button168 As telmevia.SkinButton
    Friend WithEvents button167 As telmevia.SkinButton
    Friend WithEvents button166 As telmevia.SkinButton
    Friend WithEvents button195 As telmevia.SkinButton
    Friend WithEvents button194 As telmevia.SkinButton
    Friend WithEvents button193 As telmevia.SkinButton
    Friend WithEvents button192 As telmevia.SkinButton
    Friend WithEvents button191 As telmevia.SkinButton
    Friend WithEvents button190 As telmevia.SkinButton
    Friend WithEvents button189 As telmevia.SkinButton
    Friend WithEvents button188 As telmevia.SkinButton
    Friend WithEvents button187 As telmevia.SkinButton
    Friend WithEvents button186 As telmevia.SkinButton
    Friend WithEvents button185 As telmevia.SkinButton
    Friend WithEvents button184 As telmevia.SkinButton
    Friend WithEvents button183 As telmevia.SkinButton
    Friend WithEvents button182 As telmevia.SkinButton
    Friend WithEvents button181 As telmevia.SkinButton
    Friend WithEvents button210 As telmevia.SkinButton
    Friend WithEvents button209 As telmevia.SkinButton
    Friend WithEvents button208 As telmevia.SkinButton
    Friend WithEvents button207 As telmevia.SkinButton
    Friend WithEvents button206 As telmevia.SkinButton
    Friend WithEvents button205 As telmevia.SkinButton
    Friend WithEvents button204 As telmevia.SkinButton
    Friend WithEvents button203 As telmevia.SkinButton
    Friend WithEvents button202 As telmevia.SkinButton
    Friend WithEvents button201 As telmevia.SkinButton
    Friend WithEvents button200 As telmevia.SkinButton
    Friend WithEvents button199 As telmevia.SkinButton
    Friend WithEvents button198 As telmevia.SkinButton
    Friend WithEvents button197 As telmevia.SkinButton
    Friend WithEvents button196 As telmevia.SkinButton
    Friend WithEvents buttonlabel As System.Windows.Forms.Label
    Friend WithEvents buttonflowpanel As telmevia.SkinFlowPanel
    ''' <summary>
    ''' The only child whose type comes from the lanradex library rather than telmevia or Windows
    ''' Forms.
    ''' </summary>
    Friend WithEvents emptytextbox As lanradex.MessageTextBox

    ''' <summary>
    ''' Handlers use the ButtonClickedEventHandler delegate signature, and the event fires only
    ''' where the class calls RaiseEvent.
    ''' </summary>
    Public Event ButtonClicked As ButtonClickedEventHandler
    ''' <summary>
    ''' A Const is implicitly Shared, so other code can read it as ButtonsControl.MAXROWS without an
    ''' instance.
    ''' </summary>
    Public Const MAXROWS = 14
    ''' <summary>
    ''' These class-level Dim fields are Private, and they start as 0, False and Nothing until they
    ''' are assigned.
    ''' </summary>
    Dim selectedbuttonproperty As Integer
    Dim buttoneditmode As Boolean
    Dim buttonrowcount As Integer
    Dim buttonshowtext As Boolean
    Dim formtip As ToolTip
End Class
