' Shows up to 100 presets as pages of twelve clickable labels and reports picks through the Preset
' event. Open fills the zero-based flag and name arrays from preset rows, Close clears them, and
' refreshpresets repaints the current page from those arrays and statusoffset. The next and
' previous buttons move statusoffset by one page, and the mouse handlers turn a label's position
' into the 1-based id statusoffset + index + 1. In edit mode, set by Config, empty slots can also
' be picked and hovering shows no names.
Imports atscommon.ToolsConstants
Imports atscomm
Imports atscomm.MIC
Imports telmevia
Imports atscommon
Imports atscommon.ToolsRegistry
Imports atscommon.ToolsApp

Partial Public Class ucPresets

    Private Const PRESETPAGE As Integer = 12

    Private statusedit As Boolean
    Private statusopen As Boolean
    ''' <summary>
    ''' Zero-based index of the first preset on the shown page; it stays a multiple of PRESETPAGE,
    ''' from 0 up to 96.
    ''' </summary>
    Private statusoffset As Integer

    Public Event Preset(presetid As Integer, editmode As Boolean, button As MouseButtons)

    Private presetlabels() As Label
    ''' <summary>
    ''' Indexed by preset id minus one, so slot 0 is preset 1; True marks a preset that Open
    ''' received.
    ''' </summary>
    Private presetflags(99) As Boolean
    Private presetnames(99) As String


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        installhandlers()

    End Sub

    ''' <summary>
    ''' Must follow Open when reopening, because Open on an open control calls Close, which turns
    ''' edit mode off and blanks the hint.
    ''' </summary>
    Public Sub Config(edit As Boolean, hint As String)
        statusedit = edit
        namelabel.Text = If(statusedit, hint, "")
    End Sub

    Public Sub Open(presetrows() As cServerDataSet.PRESETSRow)
        If statusopen Then
            Close(True)
        End If
        ' Each row id must lie in 1 to 100 or the array write fails; for a repeated id the later
        ' row's name wins.
        For i As Integer = 0 To UBound(presetrows)
            Dim id As Integer = presetrows(i).id
            presetflags(id - 1) = True
            presetnames(id - 1) = presetrows(i).name
        Next
        statusopen = True
        refreshpresets()
    End Sub


    ''' <summary>
    ''' With resetpage False the page offset survives, so a later Open shows the same page again.
    ''' </summary>
    Public Sub Close(resetpage As Boolean)
        If statusopen Then
            namelabel.Text = ""
            statusedit = False
            ReDim presetflags(99)
            ReDim presetnames(99)
            If resetpage Then
                statusoffset = 0
            End If
            statusopen = False
            refreshpresets()
        End If
    End Sub

    Public Sub TrySelectPreset(presetid As Integer)
        If Not statusopen Then Exit Sub
        ' In edit mode the flag is not read, so any id is raised; otherwise the id must lie in 1
        ' to 100 for the lookup to succeed.
        If statusedit OrElse presetflags(presetid - 1) Then
            RaiseEvent Preset(presetid, statusedit, MouseButtons.Left)
        End If
    End Sub

    Public Function IsOpen() As Boolean
        Return statusopen
    End Function

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)

        ' Lays out two rows: labels 1 to 6 side by side with one-pixel gaps, and labels 8 to 12
        ' under 2 to 6, one pixel below label 1, while label 7 keeps its designer position.
        presetlabel2.Left = presetlabel1.Left + presetlabel1.Width + 1
        presetlabel3.Left = presetlabel2.Left + presetlabel2.Width + 1
        presetlabel4.Left = presetlabel3.Left + presetlabel3.Width + 1
        presetlabel5.Left = presetlabel4.Left + presetlabel4.Width + 1
        presetlabel6.Left = presetlabel5.Left + presetlabel5.Width + 1

        presetlabel8.Left = presetlabel2.Left
        presetlabel9.Left = presetlabel3.Left
        presetlabel10.Left = presetlabel4.Left
        presetlabel11.Left = presetlabel5.Left
        presetlabel12.Left = presetlabel6.Left

        presetlabel8.Top = presetlabel1.Top + presetlabel1.Height + 1
        presetlabel9.Top = presetlabel8.Top
        presetlabel10.Top = presetlabel8.Top
        presetlabel11.Top = presetlabel8.Top
        presetlabel12.Top = presetlabel8.Top

    End Sub

#Region "IO"

    Private Sub installhandlers()
        ' The order here defines positions 0 to 11; the handlers rely on each label's Tag holding
        ' its own position.
        presetlabels = {presetlabel1, presetlabel2, presetlabel3, presetlabel4, presetlabel5, presetlabel6,
                        presetlabel7, presetlabel8, presetlabel9, presetlabel10, presetlabel11, presetlabel12}
        For i As Integer = 0 To 11
            AddHandler presetlabels(i).MouseEnter, AddressOf mouseenterhandler
            AddHandler presetlabels(i).MouseLeave, AddressOf mouseleavehandler
            AddHandler presetlabels(i).MouseDown, AddressOf mousedownhandler
        Next
    End Sub

    Private Sub removehandlers()
        For i As Integer = 0 To 11
            RemoveHandler presetlabels(i).MouseEnter, AddressOf mouseenterhandler
            RemoveHandler presetlabels(i).MouseLeave, AddressOf mouseleavehandler
            RemoveHandler presetlabels(i).MouseDown, AddressOf mousedownhandler
        Next
    End Sub

    Private Sub mouseenterhandler(sender As Object, e As EventArgs)
        ' Hover feedback applies only in view mode, so in edit mode namelabel keeps the hint from
        ' Config.
        If Not statusopen OrElse statusedit Then Exit Sub
        Dim index As Integer = CInt(CType(sender, Label).Tag)
        If presetflags(statusoffset + index) Then
            presetlabels(index).BackColor = Skin.KNOWNCOLORS.SKINFACELIGHTCOLOR
            namelabel.Text = presetnames(statusoffset + index)
        End If
    End Sub

    Private Sub mouseleavehandler(sender As Object, e As EventArgs)
        If Not statusopen OrElse statusedit Then Exit Sub
        Dim index As Integer = CInt(CType(sender, Label).Tag)
        If presetflags(statusoffset + index) Then
            presetlabels(index).BackColor = Skin.KNOWNCOLORS.SKINFACECHECKCOLOR
            namelabel.Text = ""
        End If
    End Sub

    Private Sub mousedownhandler(sender As Object, e As MouseEventArgs)
        If Not statusopen Then Exit Sub
        Dim index As Integer = CInt(CType(sender, Label).Tag)
        ' In edit mode a right click on an empty slot is ignored while other buttons pass; in view
        ' mode only filled slots react. Example: offset 12 and label index 3 give preset id 16 and
        ' flag slot 15.
        If statusedit Then
            If e.Button = Windows.Forms.MouseButtons.Right AndAlso Not presetflags(statusoffset + index) Then Exit Sub
        Else
            If Not presetflags(statusoffset + index) Then Exit Sub
        End If
        RaiseEvent Preset(statusoffset + index + 1, statusedit, e.Button)
    End Sub

#End Region

#Region "Operations"

    Private Sub refreshpresets()
        For index As Integer = 0 To 11
            Dim presetid As Integer = statusoffset + index + 1
            ' On the last page, at offset 96, ids 101 to 108 get blank, disabled labels; the
            ' AndAlso below keeps their out-of-range flag slots from being read.
            presetlabels(index).Text = If(presetid <= 100, cConvert.ToString(presetid), "")
            presetlabels(index).Enabled = presetlabels(index).Text <> ""
            If presetlabels(index).Enabled AndAlso presetflags(statusoffset + index) Then
                presetlabels(index).BackColor = Skin.KNOWNCOLORS.SKINFACECHECKCOLOR
                presetlabels(index).ForeColor = Skin.KNOWNCOLORS.SKINTEXTCOLOR
            Else
                presetlabels(index).BackColor = Skin.KNOWNCOLORS.SKINFACEDARKERCOLOR
                presetlabels(index).ForeColor = Skin.KNOWNCOLORS.SKINFACELIGHTCOLOR
            End If
        Next
    End Sub

    Private Sub nextbutton_Click(sender As Object, e As EventArgs) Handles nextbutton.Click
        If Not statusopen Then Exit Sub
        ' Stops once another page would start past preset 100: from offset 84 it moves to 96, and
        ' from 96 it stays.
        If statusoffset + PRESETPAGE > 100 Then Exit Sub
        statusoffset += PRESETPAGE
        refreshpresets()
    End Sub

    Private Sub previousbutton_Click(sender As Object, e As EventArgs) Handles previousbutton.Click
        If Not statusopen Then Exit Sub
        If statusoffset = 0 Then Exit Sub
        statusoffset -= PRESETPAGE
        refreshpresets()
    End Sub

#End Region

End Class
