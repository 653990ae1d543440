Imports System.IO
Imports System.Threading
Imports melnevel
Imports atscommon
Imports atsobservercommon
Imports telmevia

Public Class fAVIExport

    ''' <summary>
    ''' Is False after every FormClosing, except when the user answers No to stopping a running
    ''' export; then the close is refused and it is True.
    ''' </summary>
    Public formclosecancelled As Boolean

    ' the compressors of codeccombo's entries
    Private Shared ReadOnly codecs As String() = {"XVID", "MJPG"}

    Private replayengine As FileReplayEngine
    Private replayfile As String
    Private replaykeys As Byte()()
    Private deviceindex As Integer
    ''' <summary>
    ''' Eight point lists (indices 0 to 7) are handed to fMask and replaced by what it returns.
    ''' startexport passes them on only when at least one list holds points.
    ''' </summary>
    Private maskstore(7) As List(Of MaskPoint)
    Private maskeffect As Integer
    Private masklevel As Integer
    Private maskinvert As Boolean
    ''' <summary>
    ''' True from the moment an export starts until exportresulthandler runs. FormClosing asks its
    ''' question only while it is set.
    ''' </summary>
    Private exportflag As Boolean
    ''' <summary>
    ''' Read on the segment thread in the sample loop and on the UI thread in startexport. Only
    ''' FormClosing sets it, so an export stopped there never reaches the exporter.
    ''' </summary>
    Private cancelflag As Boolean
    ''' <summary>
    ''' A fresh folder under the temp path for each export; exportresulthandler deletes it with
    ''' everything in it.
    ''' </summary>
    Private exportfolder As String
    Private segmentthread As Thread
    Private WithEvents aviexporter As cAviDATExporter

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
        ' A negative selection index is clamped to device 0.
        deviceindex = Math.Max(0, engine.GetSelectedIndex())
    End Sub

    Private Sub fAVIExport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadTexts(Me)
        ' the range runs from the replay's position to the end
        frombar.Value = CInt(replayengine.GetProgress() * frombar.Maximum)
        tobar.Value = tobar.Maximum
        codeccombo.SelectedIndex = 0
        ' Quality entry 1 gives a bit rate of 5000 + 2500 * 1 = 7500 in startexport.
        qualitycombo.SelectedIndex = 1
        ratecombo.SelectedIndex = 3
        audiocombo.SelectedIndex = 0
        ' Entry 1 reaches Export as 0, because startexport passes SelectedIndex - 1.
        datecombo.SelectedIndex = 1
        sizecombo.SelectedIndex = 2
        showrange()
    End Sub

    Private Sub rangebar_Progress(value As Integer, initial As Boolean) Handles frombar.Progress, tobar.Progress
        showrange()
    End Sub

    Private Sub showrange()
        Dim subtype As Short
        Dim timestamp As Long
        ' VB's / yields a Double, so 250 / 1000 passes 0.25. A negative index means there is no
        ' video sample there, and the label is left blank. Otherwise the timestamp is read as a
        ' UTC file time and shown in local time.
        fromtimelabel.Text = If(replayengine.GetVideoIndex(deviceindex, frombar.Value / frombar.Maximum, True, subtype, timestamp) < 0, "", DateTime.FromFileTimeUtc(timestamp).ToLocalTime().ToString())
        totimelabel.Text = If(replayengine.GetVideoIndex(deviceindex, tobar.Value / tobar.Maximum, False, subtype, timestamp) < 0, "", DateTime.FromFileTimeUtc(timestamp).ToLocalTime().ToString())
    End Sub

    Private Sub colorpanel_Click(sender As Object, e As EventArgs) Handles colorpanel.Click
        ColorDialog1.Color = colorpanel.BackColor
        If ColorDialog1.ShowDialog(Me) = DialogResult.OK Then colorpanel.BackColor = ColorDialog1.Color
    End Sub

    Private Sub maskbutton_Click(sender As Object, e As EventArgs) Handles maskbutton.Click
        Using maskdialog As New fMask
            ' The current mask settings seed the dialog. All four values are read back afterwards,
            ' whatever button closed it.
            maskdialog.Setup(replayengine, replaykeys, maskstore, maskeffect, masklevel, maskinvert)
            maskdialog.ShowDialog(Me)
            maskstore = maskdialog.GetMaskStore()
            maskeffect = maskdialog.effectcombo.SelectedIndex
            masklevel = maskdialog.levelcombo.SelectedIndex
            maskinvert = maskdialog.invertcheck.Checked
        End Using
    End Sub

    Private Sub exportbutton_Click(sender As Object, e As EventArgs) Handles exportbutton.Click
        If Skin.mastercloseflag Then Return

        Dim firsttimestamp, lasttimestamp As Long
        Dim subtype As Short
        ' The start is snapped to a key frame. The returned file position is where writesegment
        ' seeks, and its timestamp bounds the range from below.
        Dim firstposition = fMP4Export.getkeyposition(replayengine, deviceindex, frombar.Value / frombar.Maximum, firsttimestamp)
        ' Any of three cases stops here: no key frame at the start, no video sample at the end, or
        ' an end earlier than the start.
        If firstposition < 0 OrElse replayengine.GetVideoIndex(deviceindex, tobar.Value / tobar.Maximum, False, subtype, lasttimestamp) < 0 OrElse lasttimestamp < firsttimestamp Then
            MessageBox(Me, GetText(Name, 22), MsgBoxStyle.Critical, msgboxtitle)
            Return
        End If
        ' Cancelling the save dialog returns before any flag or control has changed.
        If SaveFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Return

        exportflag = True
        cancelflag = False
        ' The options stay locked while the export runs, because startexport reads the combos only
        ' after the segment is written. exportresulthandler unlocks them.
        optionpanel.Enabled = False
        exportbutton.Enabled = False
        infolabel.Text = GetText(Name, 18)

        ' the exporter reads a .dat/.dax pair: the segment is written to one first
        exportfolder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Dim segment = Path.Combine(exportfolder, "segment")
        ' Read on the UI thread before the worker starts. Any entry above 0 writes audio samples,
        ' and the index itself is passed on to Export.
        Dim includeaudio = audiocombo.SelectedIndex
        ' The worker writes the segment off the UI thread. BeginInvoke brings the count back to
        ' startexport on the UI thread.
        segmentthread = New Thread(Sub()
                                       Dim firstaudioindex As Integer = -1
                                       Dim count = writesegment(segment, firstposition, lasttimestamp, includeaudio > 0, firstaudioindex)
                                       BeginInvoke(Sub() startexport(segment, count, firstaudioindex, includeaudio))
                                   End Sub)
        segmentthread.Start()
    End Sub

    Private Sub startexport(segment As String, count As Integer, firstaudioindex As Integer, includeaudio As Integer)
        ' If FormClosing cancelled during the write, nothing is started; FormClosing reports the
        ' result itself.
        If cancelflag Then Return

        aviexporter = New cAviDATExporter
        ' Samples 0 through count - 1 of the segment are preloaded, and 0 means success. With a
        ' count of 0 (nothing written, or a write error) control drops to the -3 result.
        If count > 0 AndAlso aviexporter.PreloadExport(segment, 0, firstaudioindex, count - 1) = 0 Then
            If maskstore.Any(Function(points) points IsNot Nothing AndAlso points.Count > 0) Then aviexporter.SetMasks(maskstore, maskeffect, masklevel, maskinvert)
            ' Quality entries 0, 1 and 2 give 5000, 7500 and 10000. The rate and size are the
            ' selected items' text converted with CInt. On a 0 return the outcome arrives later
            ' through Exported.
            If aviexporter.Export(Native.mmioStringToFOURCC(codecs(codeccombo.SelectedIndex), 0), 5000 + 2500 * qualitycombo.SelectedIndex, CInt(ratecombo.SelectedItem), SaveFileDialog1.FileName,
                                  includeaudio, datecombo.SelectedIndex - 1, colorpanel.BackColor, CInt(sizecombo.SelectedItem)) = 0 Then
                infolabel.Text = GetText(Name, 19)
                Return
            End If
        End If
        ' Every failure to start ends here, whether from an empty segment, PreloadExport or
        ' Export.
        exportresulthandler(-3)
    End Sub

    ''' <summary>
    ''' Writes the samples of the device from the key frame at firstposition up to its last video
    ''' sample at or before lasttimestamp (with its audio when includeaudio) to segment.dat/.dax,
    ''' decrypted. Returns their count, and the index of the first audio sample (-1: none).
    ''' </summary>
    Private Function writesegment(segment As String, firstposition As Long, lasttimestamp As Long, includeaudio As Boolean, ByRef firstaudioindex As Integer) As Integer
        ' Built from the three keys passed to Setup.
        Dim writer As New DATWriter(replaykeys(0), replaykeys(1), replaykeys(2))
        Dim count As Integer
        Dim deviceid As Integer = -1
        ' Holds a 28-byte sample header, which is read first for every sample.
        Dim header(27) As Byte

        Directory.CreateDirectory(exportfolder)
        ' With no file, 0 samples are reported, and startexport answers -3.
        If writer.CreateFile(segment) < 0 Then Return 0
        Try
            Using media As New FileStream(replayfile, FileMode.Open, FileAccess.Read, FileShare.Read)
                ' the samples end at the signature, if there is one
                Dim endposition = replayengine.GetSignatureOffset()
                ' A signature offset of zero or less means the samples run to the end of the file.
                If endposition <= 0 Then endposition = media.Length
                media.Seek(firstposition, SeekOrigin.Begin)
                ' The loop stops on cancel, when a whole header no longer fits before endposition,
                ' or on a short read.
                Do While Not cancelflag AndAlso media.Position + 28 <= endposition AndAlso media.Read(header, 0, 28) = 28
                    Dim sample = MediaSample.FromHeader(header, SAMPLEMEDIATYPE.DATA, 1)
                    ' An unreadable header ends the segment at that point.
                    If sample Is Nothing Then Exit Do
                    ' The device is taken from the first sample read, which is the one at the
                    ' key-frame position.
                    If deviceid = -1 Then deviceid = sample.deviceid
                    ' Only a video sample of that device past lasttimestamp ends the segment.
                    ' Later samples of other devices are skipped instead.
                    If sample.deviceid = deviceid AndAlso sample.mediatype = SAMPLEMEDIATYPE.VIDEO AndAlso sample.absolutetimestamp > lasttimestamp Then Exit Do
                    If sample.deviceid <> deviceid OrElse Not (sample.mediatype = SAMPLEMEDIATYPE.VIDEO OrElse (includeaudio AndAlso sample.mediatype = SAMPLEMEDIATYPE.AUDIO)) Then
                        ' The header is already read, so only the rest is skipped; an encryptsize
                        ' of 1028 moves on 1000 bytes.
                        media.Seek(sample.encryptsize - 28, SeekOrigin.Current)
                        Continue Do
                    End If
                    ' The body goes into samplebuffer after the 28 header bytes. A short read or a
                    ' write error ends the loop, keeping the samples counted so far.
                    If media.Read(sample.samplebuffer, 28, sample.encryptsize - 28) < sample.encryptsize - 28 OrElse writer.WriteSample(sample.samplebuffer, sample.encryptsize) <> 0 Then Exit Do
                    ' The index is counted within the segment: for video, video, audio it is 2.
                    If sample.mediatype = SAMPLEMEDIATYPE.AUDIO AndAlso firstaudioindex = -1 Then firstaudioindex = count
                    count += 1
                Loop
            End Using
        Catch ex As Exception
            ' Any exception yields 0, so the export is reported as not started.
            count = 0
        End Try
        ' The file must close cleanly, otherwise the count is discarded.
        If writer.CloseFile() <> 0 Then count = 0

        Return count
    End Function

    Private Sub closebutton_Click(sender As Object, e As EventArgs) Handles closebutton.Click
        Close()
    End Sub

    ' the exporter raises its events on its own thread
    Private Sub aviexporter_Progress(sender As Object, e As Native.NumericEventArgs) Handles aviexporter.Progress
        ' Copied into a local so the lambda captures the value, not the event arguments. The UI
        ' thread then sets the bar.
        Dim promiles = e.number
        BeginInvoke(Sub() SProgressBar1.Value = promiles)
    End Sub

    Private Sub aviexporter_Exported(sender As Object, e As Native.NumericEventArgs) Handles aviexporter.Exported
        ' The exporter's result code goes to exportresulthandler on the UI thread.
        BeginInvoke(New ats.IntegerEventHandler(AddressOf exportresulthandler), e.number)
    End Sub

    ''' <summary>
    ''' Ends an export: 0 done, -1 cancelled, -2 a read, write or decode error, -3 it could not
    ''' start. The exporter is released and the segment deleted.
    ''' </summary>
    Private Sub exportresulthandler(result As Integer)
        exportflag = False
        If aviexporter IsNot Nothing Then aviexporter.Close()
        aviexporter = Nothing
        ' A failed delete is ignored, so the form is still restored.
        Try
            If Directory.Exists(exportfolder) Then Directory.Delete(exportfolder, True)
        Catch ex As Exception
        End Try

        optionpanel.Enabled = True
        exportbutton.Enabled = True
        infolabel.Text = ""
        SProgressBar1.Value = 0

        ' -1 (cancelled) shows no message.
        Select Case result
            Case 0
                MessageBox(Me, GetText(Name, 20), MsgBoxStyle.Information, msgboxtitle)
            Case -2
                MessageBox(Me, GetText(Name, 21), MsgBoxStyle.Critical, msgboxtitle)
            Case -3
                MessageBox(Me, GetText(Name, 17), MsgBoxStyle.Critical, msgboxtitle)
        End Select
    End Sub

    Private Sub fAVIExport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        formclosecancelled = False
        ' Without a running export the form closes without a question.
        If Not exportflag Then Return

        ' the program closing cancels a running export without asking
        If Not Skin.mastercloseflag AndAlso Not ats.windowcloseflag AndAlso
            MessageBox(Me, GetText(Name, 14), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, msgboxtitle) = MsgBoxResult.No Then
            ' The form stays open and the export goes on.
            formclosecancelled = True
            e.Cancel = True
            Return
        End If

        ' a segment being written stops at cancelflag; the export may have ended while the question was open
        cancelflag = True
        ' Waits for the segment thread. Its queued startexport then returns at once because
        ' cancelflag is set.
        segmentthread.Join()
        If exportflag Then exportresulthandler(-1)
    End Sub

End Class
