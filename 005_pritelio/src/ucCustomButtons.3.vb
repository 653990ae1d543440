' Turns a panel of up to 210 designer-placed buttons into a numbered grid that reports clicks by
' 1-based ordinal. Open must run first: it files each button into the array by its TabIndex,
' numbers it and wires the click and hover handlers that SetRows, ResetDescriptions and
' userdispose rely on. SetRows shows only the first rows and resizes the control.
' ResetDescriptions supplies per-ordinal texts, shown as tooltips and, outside edit mode, in
' Label3 on hover. In edit mode, clicks also move the yellow selection rectangle.
Option Explicit On

Imports atsobservercommon

Partial Public Class ucCustomButtons
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub ButtonClickedEventHandler(ByVal id As Integer)
    Private buttons(209) As telmevia.sButton
    Private descriptions(209) As String
    Private selectionrectangle As New lanradex.cSelectionRectangle(1, Color.Yellow)
    Private tip As New ToolTip

    Public Sub New()
        '
        ' This call is required by the Windows Form Designer.
        '
        InitializeComponent()
        DoubleBuffered = True
        '
        ' Add any initialization after the InitializeComponent() call
        '
    End Sub

    Public ReadOnly Property SelectedButton() As Integer
        Get
            Return selectedbuttonproperty
        End Get
    End Property

    Public Sub Open(ByVal editmode As Boolean, ByVal description As String)
        Me.editmode = editmode
        Label2.Text = description
        Dim button As telmevia.sButton
        For Each ctl As Control In Controls
            If TypeOf ctl Is telmevia.sButton Then
                button = DirectCast(ctl, telmevia.sButton)
                ' Tag keeps the zero-based index for the handlers, while Text shows the 1-based
                ' ordinal.
                button.Tag = button.TabIndex
                button.Text = CStr(button.TabIndex + 1)
                button.Frozen = editmode
                buttons(button.TabIndex) = button
                AddHandler button.Click, AddressOf buttonclickhandler
                AddHandler button.MouseEnter, AddressOf buttonmouseenterhandler
                AddHandler button.MouseLeave, AddressOf buttonmouseleavehandler
            End If
        Next
        selectionrectangle.AddToContainer(Me)
    End Sub

    Public Sub SetRows(ByVal count As Integer)
        Dim margin As Integer = 40
        ' The 40-pixel bottom margin is scaled by the DPI factor, so a factor of 1.5 gives 60.
        If ats.monitordpixfactor > 0 Then
            margin = CInt(CSng(margin * ats.monitordpiyfactor))
        End If
        rowcount = count
        ' The highest visible index; for example, 2 rows show indexes 0 through 2*MAXCOLUMNS-1.
        Dim i0 As Integer = rowcount * MAXCOLUMNS - 1
        ' The distance between SButton1 and SButton30 is used as the height of one row.
        Dim newheight As Integer = rowcount * (SButton30.Top - SButton1.Top) + margin
        Visible = False
        ' Clears the selection so the rectangle cannot stay on a button that is about to be
        ' hidden.
        ResetSelection()
        SuspendLayout()
        For i As Integer = 0 To UBound(buttons)
            buttons(i).Visible = (i <= i0)
        Next
        Height = newheight
        ResumeLayout()
        Visible = True
    End Sub

    Public Sub ResetSelection()
        selectedbuttonproperty = 0
        selectionrectangle.SelectControl(Nothing)
    End Sub

    Public Sub ResetDescriptions(ByVal textbase As Generic.Dictionary(Of Integer, String))
        tip.RemoveAll()
        Dim ord As Integer
        ' Re-creating the array blanks ordinals that are absent from the new dictionary.
        ReDim descriptions(209)
        tip.AutomaticDelay = 500
        tip.ShowAlways = True
        For i As Integer = 0 To UBound(buttons)
            ord = i + 1
            If textbase.ContainsKey(ord) Then
                descriptions(i) = textbase(ord)
                tip.SetToolTip(buttons(i), descriptions(i))
            End If
        Next
    End Sub

    Private Sub userdispose()
        selectionrectangle.RemoveFromContainer()
        tip.Dispose()
        For i As Integer = 0 To UBound(buttons)
            ' Stops at the first empty slot, assuming Open filled the indexes from zero without
            ' gaps.
            If buttons(i) Is Nothing Then Exit For
            RemoveHandler buttons(i).Click, AddressOf buttonclickhandler
            RemoveHandler buttons(i).MouseEnter, AddressOf buttonmouseenterhandler
            RemoveHandler buttons(i).MouseLeave, AddressOf buttonmouseleavehandler
        Next
    End Sub

    Private Sub buttonclickhandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim button As telmevia.sButton = DirectCast(sender, telmevia.sButton)
        ' The ordinal is Tag plus one, so the button at index 0 raises 1.
        Dim ord As Integer = CInt(button.Tag + 1)
        If editmode Then selectionrectangle.SelectControl(button)
        selectedbuttonproperty = ord
        RaiseEvent ButtonClicked(ord)
    End Sub

    Private Sub buttonmouseenterhandler(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim buttonindex As Integer = CInt(DirectCast(sender, telmevia.sButton).Tag)
        If editmode Then Exit Sub
        Label3.Text = descriptions(buttonindex)
    End Sub

    Private Sub buttonmouseleavehandler(ByVal sender As Object, ByVal e As System.EventArgs)
        If editmode Then Exit Sub
        Label3.Text = String.Empty
    End Sub

End Class
