Imports atsobservercommon
Imports telmevia

Public Class fMP4Export

    Public formclosecancelled As Boolean

    Private replayengine As FileReplayEngine
    Private replayfile As String
    Private replaykeys As Byte()()
    Private deviceindex As Integer
    Private exportflag As Boolean
    Private WithEvents mp4writer As MP4Writer

    Public Sub New()
        InitializeComponent()
        afterinitialize()
    End Sub

    ''' <summary>
    ''' The recording open in engine, filename its file and keys its three decryption keys (empty
    ''' arrays when it is plain). The device is the one selected in the engine.
    ''' </summary>
    Public Sub Setup(engine As FileReplayEngine, filename As String, keys As Byte()())
        replayengine = engine
        replayfile = filename
        replaykeys = keys
        deviceindex = Math.Max(0, engine.GetSelectedIndex())
    End Sub

    ''' <summary>
    ''' The file offset of the video key frame of device index at or before progress (0 to 1), with
    ''' its timestamp; -1 when none precedes it. GetVideoIndex finds the key frame's time, its
    ''' position among the device's video samples is looked up by that time.
    ''' </summary>
    Friend Shared Function getkeyposition(engine As FileReplayEngine, index As Integer, progress As Double, ByRef timestamp As Long) As Long
        Dim subtype As Short
        Dim sampletimestamp As Long
        If engine.GetVideoIndex(index, progress, True, subtype, timestamp) < 0 Then Return -1
        Dim n As Integer
        Do
            Dim position = engine.GetVideoPosition(index, n, subtype, sampletimestamp)
            If position < 0 OrElse (sampletimestamp = timestamp AndAlso cCommon.IsKeyFrame(subtype)) Then Return position
            n += 1
        Loop
    End Function

    Private Sub fMP4Export_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadTexts(Me)
        ' the export starts at the replay's position
        frombar.Value = CInt(replayengine.GetProgress() * frombar.Maximum)
        showrange()
    End Sub

    Private Sub frombar_Progress(value As Integer, initial As Boolean) Handles frombar.Progress
        showrange()
    End Sub

    Private Sub showrange()
        Dim subtype As Short
        Dim timestamp As Long
        fromtimelabel.Text = If(replayengine.GetVideoIndex(deviceindex, frombar.Value / frombar.Maximum, True, subtype, timestamp) < 0, "", DateTime.FromFileTimeUtc(timestamp).ToLocalTime().ToString())
    End Sub

    Private Sub exportbutton_Click(sender As Object, e As EventArgs) Handles exportbutton.Click
        If Skin.mastercloseflag Then Return

        Dim timestamp As Long
        Dim videoposition = getkeyposition(replayengine, deviceindex, frombar.Value / frombar.Maximum, timestamp)
        If videoposition < 0 Then
            MessageBox(Me, GetText(Name, 11), MsgBoxStyle.Critical, msgboxtitle)
            Return
        End If
        If SaveFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Return

        ' the device's first audio sample after the key frame, -1 when there is none
        Dim audioposition As Long
        Dim n As Integer
        Do
            audioposition = replayengine.GetAudioPosition(deviceindex, n, timestamp, 0)
            n += 1
        Loop Until audioposition < 0 OrElse audioposition > videoposition

        ' MP4Writer writes from the key frame to the end of the recording
        mp4writer = New MP4Writer(replaykeys(0), replaykeys(1), replaykeys(2))
        If mp4writer.Export(replayengine.GetSelectedDevice(), replayfile, videoposition, audioposition, replayengine.GetSignatureOffset(), SaveFileDialog1.FileName, audiocheck.Checked) < 0 Then
            MessageBox(Me, GetText(Name, 7), MsgBoxStyle.Critical, msgboxtitle)
            Return
        End If

        exportflag = True
        optionpanel.Enabled = False
        exportbutton.Enabled = False
        infolabel.Text = GetText(Name, 8)
    End Sub

    Private Sub closebutton_Click(sender As Object, e As EventArgs) Handles closebutton.Click
        Close()
    End Sub

    ' the writer raises its events on its own thread
    Private Sub mp4writer_ExportProgress(promiles As Integer) Handles mp4writer.ExportProgress
        BeginInvoke(Sub() SProgressBar1.Value = promiles)
    End Sub

    Private Sub mp4writer_ExportResult(result As Integer) Handles mp4writer.ExportResult
        BeginInvoke(New ats.IntegerEventHandler(AddressOf exportresulthandler), result)
    End Sub

    ''' <summary>0 done, -1 cancelled, -2 a read or write error.</summary>
    Private Sub exportresulthandler(result As Integer)
        exportflag = False
        optionpanel.Enabled = True
        exportbutton.Enabled = True
        infolabel.Text = ""
        SProgressBar1.Value = 0

        Select Case result
            Case 0
                MessageBox(Me, GetText(Name, 9), MsgBoxStyle.Information, msgboxtitle)
            Case -2
                MessageBox(Me, GetText(Name, 10), MsgBoxStyle.Critical, msgboxtitle)
        End Select
    End Sub

    Private Sub fMP4Export_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        formclosecancelled = False
        If Not exportflag Then Return

        ' the program closing cancels a running export without asking
        If Not Skin.mastercloseflag AndAlso Not ats.windowcloseflag AndAlso
            MessageBox(Me, GetText(Name, 6), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, msgboxtitle) = MsgBoxResult.No Then
            formclosecancelled = True
            e.Cancel = True
            Return
        End If

        ' the export may have ended while the question was open
        If exportflag Then mp4writer.CancelExport()
    End Sub

End Class
