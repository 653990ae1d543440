' Keeps a list of up to 32 entries, each an id, an image and a tip text, and shows one entry at a
' time on UcPanelButton1. AddFunction fills the list and UpdateFunctions must follow to select the
' first entry and enable the controls; until then functionindex stays at -1. IcImageBox1 and
' IcImageBox2 step backward and forward through the entries. Pressing the panel button raises
' FunctionEvent with the shown entry's id, True for a left press and False for a right press.
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Partial Public Class ucFunction

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Event FunctionEvent(ByVal id As Integer, ByVal state As Boolean)

    Private Const MAXFUNCTION = 32
    ''' <summary>
    ''' The upper bound is MAXFUNCTION - 1, giving 32 slots (0 to 31); the three arrays share an
    ''' index per entry.
    ''' </summary>
    Private coreids(MAXFUNCTION - 1) As Integer
    Private coreimages(MAXFUNCTION - 1) As Image
    Private coretips(MAXFUNCTION - 1) As String

    ''' <summary>
    ''' -1 means no entry is selected; UpdateFunctions sets it to 0.
    ''' </summary>
    Private functionindex As Integer = -1
    Private functioncount As Integer

    Public Sub AddFunction(ByVal id As Integer, ByVal image As Image, ByVal tip As String)
        ' A full list silently drops the entry, so a 33rd call leaves functioncount at 32.
        If functioncount >= MAXFUNCTION Then Exit Sub
        coreids(functioncount) = id
        coreimages(functioncount) = image
        coretips(functioncount) = tip
        functioncount = functioncount + 1
    End Sub

    Public Sub UpdateFunctions()
        ' With no entries, the index stays -1 and the controls keep their current enabled state.
        If functioncount = 0 Then Exit Sub
        functionindex = 0
        updatefunction()
        UcPanelButton1.Enabled = True
        IcImageBox1.Enabled = True
        IcImageBox2.Enabled = True
    End Sub

    Public Sub ResetFunctions()
        UcPanelButton1.Image = Nothing
        UcPanelButton1.Text = Nothing
        UcPanelButton1.Enabled = False
        IcImageBox1.Enabled = False
        IcImageBox2.Enabled = False
        functionindex = -1
        ' The arrays are not cleared; later adds overwrite the old slots from index 0.
        functioncount = 0
    End Sub

    Private Sub updatefunction()
        UcPanelButton1.Image = coreimages(functionindex)
        UcPanelButton1.Text = coretips(functionindex)
    End Sub

    Private Sub IcImageBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IcImageBox1.MouseDown
        ' Stops at the first entry instead of wrapping.
        If functionindex = 0 Then Exit Sub
        functionindex = functionindex - 1
        updatefunction()
    End Sub

    Private Sub IcImageBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles IcImageBox2.MouseDown
        ' Stops at the last entry; with 3 entries the index never passes 2.
        If functionindex = functioncount - 1 Then Exit Sub
        functionindex = functionindex + 1
        updatefunction()
    End Sub

    Private Sub UcPanelButton1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UcPanelButton1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then RaiseEvent FunctionEvent(coreids(functionindex), True)
        ' Buttons other than left and right raise no event.
        If e.Button = Windows.Forms.MouseButtons.Right Then RaiseEvent FunctionEvent(coreids(functionindex), False)
    End Sub

End Class
