' Manages a fixed set of 210 skinned buttons inside a flow panel. Open indexes each button by its
' TabIndex and attaches click and hover handlers, and it must run first because SetupButtons
' relies on the buttons array and the tooltip that Open fills in. SetupButtons applies style,
' description and status colors from a dictionary keyed by one-based id, and SetupStates sets the
' checkbox states. Visibility is recomputed from the row count, MAXCOLUMNS and ShowEmpty. Clicks
' raise ButtonClicked, and in edit mode the buttons behave as a single selection tracked in
' selectedbuttonproperty.
Imports System.Collections.Generic

Imports lanradex
Imports atsobservercommon
Imports atsobservercommon.galvefen

Imports telmevia

Imports atscomm

Partial Public Class ButtonsControl
    Inherits telmevia.SkinUserControl

#Region "Controls"

#End Region

#Region "Declarations"

    ''' <summary>
    ''' The id is one-based, meaning the button's TabIndex plus 1. The status is always 1 for plain
    ''' buttons, and for other styles it is 1 when checked and 0 otherwise.
    ''' </summary>
    Public Delegate Sub ButtonClickedEventHandler(ByVal id As Integer, ByVal status As Integer)

    Public Property ShowEmpty As Boolean

    Public Class ButtonInfo
        Public style As Integer
        Public description As String
        Public stateoff As Integer
        Public stateon As Integer
    End Class

    ''' <summary>
    ''' Each row holds this many buttons, so the number of buttons available is the row count times
    ''' 15. For example, 3 rows make indices 0 to 44 eligible.
    ''' </summary>
    Public Const MAXCOLUMNS As Integer = 15

    ''' <summary>
    ''' Slots are filled by TabIndex in Open, so every button's TabIndex must lie in 0 to 209.
    ''' </summary>
    Private buttons(209) As SkinButton
    ''' <summary>
    ''' An empty or Nothing entry counts as no description, because in VB Nothing compares equal to
    ''' "".
    ''' </summary>
    Private descriptions(209) As String

#End Region

#Region "Constructor"

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyBase.DoubleBuffered = True

    End Sub

#End Region

#Region "IButtons"

    Public ReadOnly Property SelectedButton As Integer
        Get
            Return selectedbuttonproperty
        End Get
    End Property

    Public Sub Open(ByVal mode As Boolean, ByVal tip As ToolTip)

        Dim ctl As Control
        Dim btn As SkinButton

        'initialize
        buttonflowpanel.Init()

        buttoneditmode = mode
        formtip = tip

        'set to stand alone text
        emptytextbox.Text = galvefen.GetText("ButtonsControl", 1)

        'set up event handlers
        For Each ctl In buttonflowpanel.Controls

            If TypeOf (ctl) Is SkinButton Then

                btn = ctl
                ' The zero-based index kept in Tag lets the handlers map a sender back to its slot
                ' and its id.
                btn.Tag = btn.TabIndex
                btn.Text = Converter.ToString(btn.TabIndex + 1)
                ' In edit mode every button becomes a radio-style toggle, so that a click shows
                ' which button is selected.
                If buttoneditmode Then btn.CheckBoxStyle = SkinButton.enumCheckBoxStyle.RadioButton
                buttons(btn.TabIndex) = btn

                AddHandler btn.Click, AddressOf buttonclickhandler
                AddHandler btn.MouseEnter, AddressOf buttonmouseenterhandler
                AddHandler btn.MouseLeave, AddressOf buttonmouseleavehandler

            End If

        Next

    End Sub

    Public Sub SetupShowText(ByVal showtext As Boolean)
        buttonshowtext = showtext
    End Sub

    Public Sub SetupButtons(ByVal setupdictionary As Dictionary(Of Integer, ButtonInfo))

        Dim i As Integer
        Dim id As Integer

        'clear descriptions
        ReDim descriptions(209)

        'save descriptions
        For i = 0 To buttons.Length - 1

            ' Dictionary keys are one-based, so slot 0 is looked up as id 1.
            id = i + 1

            If setupdictionary.ContainsKey(id) Then

                buttons(i).CheckBoxStyle = setupdictionary(id).style
                descriptions(i) = setupdictionary(id).description

                If Not buttonshowtext Then

                    'set up tip
                    formtip.SetToolTip(buttons(i), descriptions(i))
                    ' With ellipsis off and only the number shown, the description is available
                    ' only through the tooltip and the hover label.
                    buttons(i).AllowEllipsis = False
                    buttons(i).Text = Converter.ToString(buttons(i).TabIndex + 1)

                Else

                    'set up text
                    buttons(i).AllowEllipsis = True
                    ' An empty description falls back to the id number, so the button never shows
                    ' blank text.
                    buttons(i).Text = If(descriptions(i) <> "", descriptions(i), Converter.ToString(id))

                    'clear the tooltip
                    formtip.SetToolTip(buttons(i), Nothing)

                End If

                Dim coloroff As Integer = setupdictionary(id).stateoff
                Dim coloron As Integer = setupdictionary(id).stateon

                ' A value of -1 means no color and maps to Color.Empty. Element 0 of the array is
                ' the off color and element 1 is the on color.
                buttons(i).SetStatusColors(New Color() {If(coloroff = -1, Color.Empty, RestoreColor(coloroff)), If(coloron = -1, Color.Empty, RestoreColor(coloron))})

            End If

        Next

        ' Descriptions may have changed, which can hide or reveal buttons when ShowEmpty is false.
        refreshbuttonvisibility()

    End Sub

    Public Sub SetupButtonRows(ByVal rowcount As Integer)
        ' The selected button is unchecked and forgotten before the row count changes.
        ResetSelection()
        buttonrowcount = rowcount
        refreshbuttonvisibility()
    End Sub

    Public Sub SetupStates(ByVal statesdictionary As Dictionary(Of Integer, Integer))

        Dim action As Integer

        For i As Integer = 0 To buttons.Length - 1
            If buttons(i).CheckBoxStyle = SkinButton.enumCheckBoxStyle.CheckBox Then
                ' An id missing from the dictionary counts as 0. Only a value of exactly 1 checks
                ' the box.
                If Not statesdictionary.TryGetValue(i + 1, action) Then action = 0
                buttons(i).Checked = action = 1
            End If
        Next

    End Sub

    Public Sub ResetSelection()
        ' The selection is one-based and 0 means none, so the slot to clear is the selection minus
        ' 1.
        If selectedbuttonproperty > 0 Then buttons(selectedbuttonproperty - 1).Checked = False
        selectedbuttonproperty = 0
    End Sub

#End Region

#Region "Protected Methods"

    Protected Overrides Sub OnSizeChanged(e As System.EventArgs)

        ' Resizing before the handle exists is skipped, and OnHandleCreated replays it afterwards.
        If Not IsHandleCreated Then Exit Sub

        MyBase.OnSizeChanged(e)
        buttonlabel.Top = Me.Height - buttonlabel.Height
        buttonlabel.Width = Me.Width - buttonlabel.Left * 2
        ' This leaves 24 DPI-scaled pixels at the bottom for the description label.
        buttonflowpanel.Size = New Drawing.Size(Me.Width, Me.Height - CInt(24 * Skin.monitordpiyfactor))

    End Sub

    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        OnSizeChanged(e)
    End Sub

#End Region

#Region "Button Actions"

    Private Sub buttonclickhandler(sender As Object, e As EventArgs)

        Dim button As SkinButton = DirectCast(sender, SkinButton)
        Dim id As Integer = CInt(button.Tag) + 1
        Dim status As Integer

        If button.CheckBoxStyle = SkinButton.enumCheckBoxStyle.Button Then
            status = 1
        Else
            status = If(button.Checked, 1, 0)
        End If

        ' The previous selection is cleared only in edit mode and only when a different button is
        ' clicked.
        If buttoneditmode AndAlso selectedbuttonproperty > 0 AndAlso selectedbuttonproperty <> id Then buttons(selectedbuttonproperty - 1).Checked = False
        selectedbuttonproperty = id

        RaiseEvent ButtonClicked(id, status)

    End Sub

    Private Sub buttonmouseenterhandler(sender As Object, e As EventArgs)
        Dim buttonindex As Integer = CInt(DirectCast(sender, SkinButton).Tag)
        ' In normal mode, hovering shows the button's description in the label along the bottom.
        If Not buttoneditmode Then buttonlabel.Text = descriptions(buttonindex)
    End Sub

    Private Sub buttonmouseleavehandler(sender As Object, e As EventArgs)
        If Not buttoneditmode Then buttonlabel.Text = ""
    End Sub

    Private Sub refreshbuttonvisibility()

        Dim visiblecounter As Integer
        Dim visible As Boolean
        Dim buttonwidth As Integer

        buttonwidth = CInt(If(buttonshowtext, 80, 32) * Skin.monitordpixfactor)
        visiblecounter = 0

        ' A button is visible when it falls within the rows and either has a description or
        ' ShowEmpty is set. For example, with 2 rows, slots 0 to 29 qualify.
        For i As Integer = 0 To buttons.Length - 1

            'set the button width
            buttons(i).Width = buttonwidth

            'some buttons will be visible and others won't
            'to indicate the rows needed
            visible = i <= buttonrowcount * MAXCOLUMNS - 1 AndAlso
                (ShowEmpty OrElse descriptions(i) <> "")

            buttons(i).Visible = visible
            If visible Then visiblecounter += 1

        Next

        'possibly implement the empty desc message
        emptytextbox.Visible = visiblecounter = 0
        ' The message goes on top so that the empty panel does not cover it.
        If visiblecounter = 0 Then emptytextbox.BringToFront()

        ' The layout is reflowed after the widths and visibility have changed.
        buttonflowpanel.UpdateFlow(True)

    End Sub

#End Region

End Class
