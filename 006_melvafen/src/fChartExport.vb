' A dialog that gathers four chart-export choices (target, background, orientation and quality) as
' integer codes through groups of radio buttons. A caller can preset it with SetupForPrint or
' SetupForServer before showing it. SetupForServer stores codes that the Load handler maps back
' onto the buttons. SButton1's click handler writes the checked buttons back into the four Friend
' fields for the caller to read.
Imports atsobservercommon.galvefen

Public Class fChartExport

    Inherits telmevia.fSkin

    ''' <summary>
    ''' Target codes are 0 to 3, and code 2 belongs to SRadioButton3. Load has no case for 2, and
    ''' SetupForServer disables that button.
    ''' </summary>
    Friend exporttarget As Integer
    Friend exportbackground As Integer
    Friend exportorientation As Integer
    Friend exportquality As Integer

    ''' <summary>
    ''' Only SetupForServer sets this flag, so it must run before Load for its presets to reach the
    ''' buttons.
    ''' </summary>
    Private isserver As Boolean

    Public Sub New()
        InitializeComponent()
        afterinitialize()
    End Sub

    Private Sub fChartExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        atsobservercommon.galvefen.LoadTexts(Me)

        ' Outside server mode, Load leaves the button states as the designer or SetupForPrint set
        ' them.
        If isserver Then

            Select Case exporttarget

                Case 0
                    SRadioButton1.Checked = True

                Case 1
                    SRadioButton2.Checked = True

                Case 3
                    SRadioButton31.Checked = True

            End Select

            Select Case exportbackground

                Case 0
                    SRadioButton7.Checked = True

                Case 1
                    SRadioButton8.Checked = True

                Case 2
                    SRadioButton9.Checked = True

            End Select

            Select Case exportorientation

                Case 0
                    SRadioButton4.Checked = True

                Case 1
                    SRadioButton5.Checked = True

                Case 2
                    SRadioButton6.Checked = True

            End Select

            Select Case exportquality

                Case 0
                    SRadioButton10.Checked = True

                Case 1
                    SRadioButton11.Checked = True

            End Select

        End If

        ' This check runs after the preset, so a server target of 3 on a system older than 5.1.5
        ' leaves SRadioButton31 checked but disabled.
        If maincontext.systemversion.CompareTo(New atscommon.PlatformVersion(5, 1, 5)) < 0 Then
            SRadioButton31.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Selects target 2, background 1 and quality 1 and leaves orientation unchanged.
    ''' </summary>
    Public Sub SetupForPrint()
        SRadioButton3.Checked = True
        SRadioButton8.Checked = True
        SRadioButton11.Checked = True

    End Sub

    Public Sub SetupForServer(ByVal target As Integer, ByVal background As Integer, ByVal orientation As Integer, ByVal quality As Integer)
        SRadioButton3.Enabled = False
        exporttarget = target

        exportbackground = background
        exportorientation = orientation
        exportquality = quality
        isserver = True

    End Sub

    ''' <summary>
    ''' If no button in a group is checked, that field keeps its earlier value, such as a server
    ''' preset.
    ''' </summary>
    Private Sub SButton1_Click(sender As Object, e As EventArgs) Handles SButton1.Click
        If SRadioButton1.Checked Then
            exporttarget = 0
        ElseIf SRadioButton2.Checked Then
            exporttarget = 1
        ElseIf SRadioButton3.Checked Then
            exporttarget = 2
        ElseIf SRadioButton31.Checked Then
            exporttarget = 3
        End If

        If SRadioButton7.Checked Then
            exportbackground = 0
        ElseIf SRadioButton8.Checked Then
            exportbackground = 1
        ElseIf SRadioButton9.Checked Then
            exportbackground = 2
        End If

        If SRadioButton4.Checked Then
            exportorientation = 0
        ElseIf SRadioButton5.Checked Then
            exportorientation = 1
        ElseIf SRadioButton6.Checked Then
            exportorientation = 2
        End If

        If SRadioButton10.Checked Then
            exportquality = 0

        ElseIf SRadioButton11.Checked Then
            exportquality = 1

        End If

    End Sub

End Class
