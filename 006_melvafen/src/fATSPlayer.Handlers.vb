Imports System.IO
Imports atscommon
Imports atscommon.GridData
Imports pritelio
Imports atsobservercommon
Imports telmevia
Imports DevExpress.XtraTreeList.Nodes
Partial Public Class fATSPlayer

    ' start: replays the launch asked for before the window was shown, else the last folder
    Private Sub fATSPlayer_Shown(sender As fSkin) Handles MyBase.Shown
        ' the items of the menus Load fills: video options and opening a folder
        For Each item As ToolStripItem In videomenu.Items
            ' The menus' items are filled during Load, so their handlers are attached here; Shown
            ' is raised only the first time the form is displayed, so each item gets one handler.
            AddHandler item.Click, AddressOf videomenuitem_Click
        Next
        AddHandler openmenu.Items(0).Click, AddressOf openmenuitem_Click
        resizemainlayout(rightbackpanel.Width, False)
        ' BeginInvoke posts the work to the message queue, so the window finishes showing before a
        ' recording plays or a folder loads. Case 2 loads the folder that ats.recordpath already
        ' holds.
        Select Case launchreason
            Case 1
                BeginInvoke(Sub() AutoPlay(mediafile))
            Case 2
                BeginInvoke(Sub() LoadSceneFolder())
            Case Else
                ' openfolder returns quietly on an empty or missing path, so a start without a
                ' saved folder leaves the player empty.
                openfolder(ats.atslocal.playerfolder)
        End Select
    End Sub
    Private Sub openfolder(folder As String)
        If folder = "" OrElse Not Directory.Exists(folder) Then
            Return
        End If
        ' The path always ends in exactly one separator: "C:\rec" and "C:\rec\\" both become
        ' "C:\rec\".
        ats.recordpath = folder.TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar
        ' The folder loads after the caller (a dialog, the refresh button or a drop) has returned.
        BeginInvoke(Sub() LoadSceneFolder())
    End Sub
    Private Sub fATSPlayer_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' nothing to lay out before Load
        If videoviewers Is Nothing Then
            Return
        End If
        ' In fullscreen the video panel covers the whole client area and the side panel layout is
        ' left as it is.
        If fullscreenactive Then
            videocorepanel.Size = ClientSize
        Else
            resizemainlayout(rightbackpanel.Width, False)
        End If
    End Sub
    Private Sub controlpanel_SizeChanged(sender As Object, e As EventArgs) Handles controlpanel.SizeChanged
        SProgressBar1.Width = controlpanel.Width
        ' The replay controller is centred: a control panel 800 wide with a controller 200 wide
        ' gives Left 300.
        mainreplaycontroller.Left = (controlpanel.Width - mainreplaycontroller.Width) \ 2
        ' Integer division binds tighter than subtraction, so the right margin is half of
        ' timelabel.Left; with timelabel.Left 10 the button ends 5 pixels from the edge.
        showsidebutton.Left = controlpanel.Width - showsidebutton.Width - timelabel.Left \ 2
        durationlabel.Left = showsidebutton.Left - durationlabel.Width
    End Sub

    ' the open panel: a click offers to open a folder of recordings
    Private Sub activepanel_Click(sender As Object, e As EventArgs) Handles activepanel.Click
        openmenu.Show(Cursor.Position)
    End Sub
    Private Sub openmenuitem_Click(sender As Object, e As EventArgs)
        openmenu.Close()
        ' If() with two arguments falls back to an empty path when no folder is open yet.
        FolderBrowserDialog1.SelectedPath = If(mediafolder, "")
        ' modalflag stays True while the dialog is up and is cleared afterwards, whether or not a
        ' folder was chosen.
        modalflag = True
        If FolderBrowserDialog1.ShowDialog(Me) = DialogResult.OK Then
            openfolder(FolderBrowserDialog1.SelectedPath)
        End If
        modalflag = False
    End Sub
    Private Sub activepanel_Paint(sender As Object, e As PaintEventArgs) Handles activepanel.Paint
        ' the open recording, else how to open one
        Dim text As String = If(mediastatus > 0, medianame, droptext)
        Dim area As New Rectangle(0, dropbox.Bottom, activepanel.Width, activepanel.Height - dropbox.Bottom)
        TextRenderer.DrawText(e.Graphics, text, activepanel.Font, area, Skin.KNOWNCOLORS.SKINTEXTLOWCOLOR,
                              TextFormatFlags.HorizontalCenter Or TextFormatFlags.WordBreak)
    End Sub

    ' recordings chosen in the tree or the list
    Private Sub playtreelist_SelectionChanged(sender As Object, e As EventArgs) Handles playtreelist.SelectionChanged
        ' Selections made during a search, while playtreelist.Tag holds anything, or spanning
        ' several nodes do not start playback; multiple selections are left for deleting.
        If searchflag OrElse playtreelist.Tag IsNot Nothing OrElse playtreelist.Selection.Count <> 1 Then
            Return
        End If
        Dim level As TreeListLevel = TryCast(playtreelist.Selection(0).Tag, TreeListLevel)
        ' AndAlso binds tighter than OrElse, so picking the recording that is already playing does
        ' nothing. The same path is opened again if nothing is open.
        If level Is Nothing OrElse Not level.isfile OrElse level.fullpath = mediafile AndAlso mediastatus > 0 Then
            Return
        End If
        playrecording(level.fullpath)
    End Sub
    Private Sub exportgridhelper_SelectionChanged() Handles exportgridhelper.SelectionChanged
        Dim row As EXPORTRow = exportgridhelper.GetSingleSelectedRow()
        ' keypath is relative to mediafolder. The same precedence applies as in the tree handler:
        ' the open recording is not restarted.
        If row Is Nothing OrElse mediafolder + row.keypath = mediafile AndAlso mediastatus > 0 Then
            Return
        End If
        playrecording(mediafolder + row.keypath)
    End Sub
    Private Sub playrecording(filename As String)
        ' The current recording is closed before the new path is stored, so closereplay still
        ' works on the old mediafile.
        If mediastatus > 0 Then
            closereplay()
        End If
        mediafile = filename
        medianame = getshortname(filename)
        openreplay(0)
        ' If this moves a selection, the handlers above see the same path as mediafile and return,
        ' as long as the open left mediastatus above zero.
        selectopenrecording()
    End Sub
    Private Sub playgrid_CustomDrawCell(sender As Object, e As DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventArgs) Handles playgrid.CustomDrawCell
        ' the image list shows the preview of each indexed recording in its first column
        If playviewmode <> 2 OrElse e.Column IsNot playgrid.Columns(0) Then
            Return
        End If
        Dim row As EXPORTRow = TryCast(playgrid.GetDataRow(e.RowHandle), EXPORTRow)
        If row Is Nothing Then
            Return
        End If
        ' Only one preview is cached, keyed by previewrow. Drawing rows 5, 6 and 5 in turn queries
        ' and decodes three times, disposing the previous bitmap each time.
        If previewrow <> row.id Then
            If previewloaded Then
                previewimage.Dispose()
            End If
            previewloaded = False
            previewrow = row.id
            Dim rows As atsasqlnet.SQLiteResultSet = exportdata.RunResult("SELECT preview FROM FILEINDEX WHERE id = ?", row.id)
            ' A row without a stored blob in preview draws only the background.
            If rows.Read() AndAlso TypeOf rows(0) Is Byte() Then
                ' The MemoryStream is not closed here, because a Bitmap built from a stream needs
                ' that stream for as long as the bitmap lives.
                previewimage = New Bitmap(New MemoryStream(DirectCast(rows(0), Byte())))
                previewloaded = True
            End If
        End If
        e.Graphics.FillRectangle(New SolidBrush(Skin.KNOWNCOLORS.SKINTEXTBACKCOLOR), e.Bounds)
        If previewloaded Then
            e.Graphics.DrawImage(previewimage, e.Bounds)
        End If
        ' Handled stops the grid from drawing the cell's own content over the preview.
        e.Handled = True
    End Sub

    ' tree, list and image list
    Private Sub treebutton_Click(sender As Object, e As EventArgs) Handles treebutton.Click
        setplayviewmode(0)
    End Sub
    Private Sub listbutton_Click(sender As Object, e As EventArgs) Handles listbutton.Click
        setplayviewmode(1)
    End Sub
    Private Sub imagelistbutton_Click(sender As Object, e As EventArgs) Handles imagelistbutton.Click
        setplayviewmode(2)
    End Sub
    Private Sub setplayviewmode(mode As Integer)
        playviewmode = mode
        ' Modes 1 and 2 share the grid control and differ only in row height and the preview cell.
        playtreelist.Visible = mode = 0
        playgridcontrol.Visible = mode > 0
        ' the image list has rows of a preview's height
        playgrid.RowHeight = If(mode = 2, CInt(90.0F * Skin.monitordpiyfactor), -1)
        playgridcontrol.Refresh()
        refreshindexpanel()
    End Sub
    Private Sub searchbutton_Click(sender As Object, e As EventArgs) Handles searchbutton.Click
        If playviewmode = 0 Then
            ' The find panel is toggled on whichever control the current mode shows.
            If playtreelist.IsFindPanelVisible Then playtreelist.HideFindPanel() Else playtreelist.ShowFindPanel()
        ElseIf playgrid.IsFindPanelVisible Then
            playgrid.HideFindPanel()
        Else
            playgrid.ShowFindPanel()
        End If
    End Sub
    Private Sub refreshbutton_Click(sender As Object, e As EventArgs) Handles refreshbutton.Click
        ' Reloading goes through openfolder, so a folder removed in the meantime leaves the list
        ' as it was.
        openfolder(mediafolder)
    End Sub
    Private Sub indexbutton_Click(sender As Object, e As EventArgs) Handles indexbutton.Click
        ' a new index file, which the index thread fills
        attachfolderdata()
        attachindexthread()
        attachwatchthread()
        refreshindexpanel()
    End Sub
    Private Sub deletebutton_Click(sender As Object, e As EventArgs) Handles deletebutton.Click
        Dim files As New List(Of String)
        ' In the tree only file nodes are collected, so selected folders are never deleted. In the
        ' list every selected row counts.
        If playviewmode = 0 Then
            For Each node As TreeListNode In playtreelist.Selection
                Dim level As TreeListLevel = TryCast(node.Tag, TreeListLevel)
                If level IsNot Nothing AndAlso level.isfile Then files.Add(level.fullpath)
            Next
        Else
            For Each row As EXPORTRow In exportgridhelper.GetAllSelectedRows()
                files.Add(mediafolder + row.keypath)
            Next
        End If
        ' OrElse skips the question when nothing deletable is selected.
        If files.Count = 0 OrElse ats.MessageBox(Me, ats.GetText(Name, 36), MsgBoxStyle.YesNo + MsgBoxStyle.Question, ats.msgboxtitle) <> MsgBoxResult.Yes Then
            Return
        End If
        ' The open recording is closed before it is deleted.
        If files.Contains(mediafile) AndAlso mediastatus > 0 Then
            closereplay()
        End If
        For Each file As String In files
            Try
                ' A file that can't be deleted is skipped and the rest still go; the list is
                ' reloaded either way, so it shows what remains.
                IO.File.Delete(file)
            Catch ex As Exception
            End Try
        Next
        loadplaylist(mediafolder)
    End Sub

    ' side panel
    Private Sub hidesidebutton_Click(sender As Object, e As EventArgs) Handles hidesidebutton.Click
        ' The width is saved before the panel collapses to 0, and showsidebutton restores it.
        backupside = rightbackpanel.Width
        sidebarstatus = False
        showsidebutton.Visible = True
        resizemainlayout(0, True)
    End Sub
    Private Sub showsidebutton_Click(sender As Object, e As EventArgs) Handles showsidebutton.Click
        sidebarstatus = True
        showsidebutton.Visible = False
        resizemainlayout(backupside, False)
    End Sub

    ' replay control, as fMask drives the engine
    Private Sub mainreplaycontroller_DirectionChanged(direction As Integer) Handles mainreplaycontroller.DirectionChanged
        ' Direction changes with nothing open are ignored.
        If mediastatus = 0 Then
            Return
        End If
        mediareplaydirection = direction
        If direction = 0 Then
            replayengine.Pause()
        Else
            ' Only non-zero directions are remembered, so replaylastdirection keeps the last
            ' playing direction through a pause.
            replaylastdirection = direction
            replayengine.Play(direction)
        End If
    End Sub
    Private Sub mainreplaycontroller_Skip(direction As Integer) Handles mainreplaycontroller.Skip
        If mediastatus > 0 Then
            ' The skip is the span's ticks signed by direction: with a 10-second span, -1 seeks 10
            ' seconds back.
            replayengine.SeekRelative(replayskipspan.Ticks * direction)
        End If
    End Sub
    Private Sub mainreplaycontroller_SkipSetup() Handles mainreplaycontroller.SkipSetup
        ' the span of the skip buttons, chosen in fSpanSetup and shown on the span label
        modalflag = True
        Dim form As New fSpanSetup
        form.Setup(replayskipspan)
        ' On cancel both the span and the label keep their old values.
        If form.ShowDialog(Me) = DialogResult.OK Then
            replayskipspan = form.GetSpan()
            mainreplaycontroller.SetText(form.spancombo.Text)
        End If
        form.Dispose()
        modalflag = False
    End Sub
    Private Sub mainreplaycontroller_SpeedChanged(numerator As Integer, denominator As Integer) Handles mainreplaycontroller.SpeedChanged
        replayengine.ChangeSpeed(numerator, denominator)
    End Sub
    Private Sub SProgressBar1_Progress(value As Integer, initial As Boolean) Handles SProgressBar1.Progress
        If mediastatus = 0 Then
            Return
        End If
        ' When initial is set, the controller is forced into pause before the seek.
        If initial Then mainreplaycontroller.ForceAction(ReplayAction.PAUSE)
        ' Division with / gives a Double: a bar from 0 to 1000 at 250 seeks to 0.25 of the
        ' recording.
        replayengine.SeekProgress((value - SProgressBar1.Minimum) / (SProgressBar1.Maximum - SProgressBar1.Minimum))
    End Sub

    ' video options of the viewers' menu: upsampling, keeping the ratio, fullscreen
    Private Sub videomenuitem_Click(sender As Object, e As EventArgs)
        Dim item As SkinMenuItem = DirectCast(sender, SkinMenuItem)
        ' The item toggles its own check mark. Index 2 returns before the loop, so fullscreen does
        ' not reapply the other options.
        item.Checked = Not item.Checked
        Select Case item.Index
            Case 0
                videoallowupsampling = item.Checked
            Case 1
                videomaintainratio = item.Checked
            Case 2
                videofullscreenmode = item.Checked
                togglefullscreen(item.Checked)
                Return
        End Select
        ' Every viewer receives both options, whether or not it shows video.
        For i As Integer = 0 To MAXVIDEOVIEWERS - 1
            videoviewers(i).SetVideoOption(BaseViewer.VIDEOOPTIONS.VIDEOUPSAMPLE, videoallowupsampling)
            videoviewers(i).SetVideoOption(BaseViewer.VIDEOOPTIONS.VIDEOASPECTRATIO, videomaintainratio)
            videoviewers(i).ApplyVideoOptions()
        Next
    End Sub

    ' popups of the volume and the dewarp modes, hidden again once the mouse leaves them
    Private Sub volumebutton_Click(sender As Object, e As EventArgs) Handles volumebutton.Click
        showcontextcontrol(volumepanel, volumebutton)
    End Sub
    Private Sub volumebutton_RightClick(sender As Object, e As EventArgs) Handles volumebutton.RightClick
        ' mutes, or brings the level back
        If SSlider1.Value > 0 Then
            volumelevel = SSlider1.Value
            SSlider1.Value = 0
        Else
            SSlider1.Value = If(volumelevel > 0, volumelevel, MAXAUDIOVOLUMELEVEL)
        End If
        updateaudiovolumelevel(SSlider1.Value)
    End Sub
    Private Sub fishbutton_Click(sender As Object, e As EventArgs) Handles fishbutton.Click
        showcontextcontrol(dewarppanel, fishbutton)
    End Sub
    Private Sub showcontextcontrol(control As DPIPanel, button As SkinButton)
        ' Only one popup is shown at a time; the previous one is hidden first.
        contextcontrol?.Hide()
        Dim place As Point = PointToClient(button.PointToScreen(Point.Empty))
        ' The popup sits 4 pixels above its button and is kept inside the form: with a client
        ' width of 1000, a popup 200 wide and a button at x 900, it goes to x 800.
        control.Location = New Point(Math.Min(place.X, ClientSize.Width - control.Width), place.Y - control.Height - 4)
        control.BringToFront()
        control.Show()
        contextcontrol = control
        contextcounter = 0
        ' a full interval for this popup, also when the timer still runs for the last one
        contexttimer.Stop()
        contexttimer.Start()
    End Sub
    Private Sub contexttimer_Tick(sender As Object, e As EventArgs) Handles contexttimer.Tick
        ' While the cursor is over the popup it stays. The first tick with the cursor outside
        ' hides it and stops the timer.
        If contextcontrol Is Nothing OrElse contextcontrol.ClientRectangle.Contains(contextcontrol.PointToClient(Cursor.Position)) Then
            Return
        End If
        contextcontrol.Hide()
        contexttimer.Enabled = False
    End Sub
    Private Sub dewarpnobutton_Click(sender As Object, e As EventArgs) Handles dewarpnobutton.Click
        setdewarpcomposition(0)
    End Sub
    Private Sub dewarpsinglebutton_Click(sender As Object, e As EventArgs) Handles dewarpsinglebutton.Click
        setdewarpcomposition(1)
    End Sub
    Private Sub dewarppanoramabutton_Click(sender As Object, e As EventArgs) Handles dewarppanoramabutton.Click
        setdewarpcomposition(2)
    End Sub
    Private Sub dewarpquadbutton_Click(sender As Object, e As EventArgs) Handles dewarpquadbutton.Click
        setdewarpcomposition(4)
    End Sub
    Private Sub setdewarpcomposition(composition As Integer)
        ' Only a viewer with an entry in dewarpindexlist can change composition. The value is
        ' stored per viewer before the viewer applies it.
        If replayindex < 0 OrElse Not dewarpindexlist.ContainsKey(replayindex) Then
            Return
        End If
        dewarpindexlist(replayindex) = composition
        videoviewers(replayindex).SetupDewarpComposition(composition)
        dewarppanel.Hide()
    End Sub


    ' dialogs of the open recording
    Private Sub shotbutton_Click(sender As Object, e As EventArgs) Handles shotbutton.Click
        ' the viewer answers with SnapshotProvided, which opens fShot
        If mediastatus > 0 AndAlso replayindex > -1 Then
            videoviewers(replayindex).VideoSnapshot()
        End If
    End Sub
    Private Sub notebutton_Click(sender As Object, e As EventArgs) Handles notebutton.Click
        modalflag = True
        Dim form As New fNote
        form.Setup(getnote())
        form.ShowDialog(Me)
        form.Dispose()
        modalflag = False
    End Sub
    Private Sub signbutton_Click(sender As Object, e As EventArgs) Handles signbutton.Click
        If mediastatus = 0 Then
            Return
        End If
        ' the engine holds the recording open, and signing writes it
        Dim file As String = mediafile
        closereplay()
        modalflag = True
        Dim form As New fSign
        form.Setup(file, indexrunhandle)
        form.ShowDialog(Me)
        form.Dispose()
        modalflag = False
        mediafile = file
        openreplay(2)
    End Sub
    Private Sub signbutton_RightClick(sender As Object, e As EventArgs) Handles signbutton.RightClick
        showlegenddialog()
    End Sub
    Private Sub propertiesbutton_Click(sender As Object, e As EventArgs) Handles propertiesbutton.Click
        If mediastatus = 0 Then
            Return
        End If
        modalflag = True
        Dim form As New fProperties
        form.Setup(mediaencryptionstatus, mediasigners, mediacerts)
        ' The handler is attached only for the dialog's lifetime and removed before disposal.
        AddHandler form.PasswordChanged, AddressOf passwordchangedhandler
        Dim result As DialogResult = form.ShowDialog(Me)
        RemoveHandler form.PasswordChanged, AddressOf passwordchangedhandler
        form.Dispose()
        modalflag = False
        ' the recording was written again: open it with the new password
        If result = DialogResult.Retry Then
            openreplay(2)
        End If
    End Sub
    Private Sub passwordchangedhandler(password As String, callback As Action(Of Double), ByRef result As Integer)
        ' the recording is written again under the key of the new password (none: not encrypted),
        ' with the strength it had, and then takes the place of the old file
        Dim status As Integer = If(password = "", 0, If(mediaencryptionstatus > 0, mediaencryptionstatus, 4))
        ' The status picks the key length from the table: 1 and 2 take 16 bytes of the double
        ' hash, 3 takes 24 and 4 takes 32. Status 0 uses an empty key.
        Dim newkey As Byte() = If(status = 0, New Byte(-1) {}, cHash.DoubleHashString("<ENCRYPTION_SALT>" + password).Take({16, 16, 16, 24, 32}(status)).ToArray())
        Dim header As cATSHeader = mediafileheader
        Dim file As String = mediafile
        Dim temporary As String = file + ".tmp"
        ' The writer receives both the keys the file is read with and the new key with its status.
        Dim writer As New ATSWriter(decryptkey128, decryptkey192, decryptkey256, newkey, status)
        Dim layout As Byte() = Nothing
        If header.multiplemode > 0 Then
            ' ReDim takes the upper bound, so layout is 18 bytes long for multiplemode 1 and 32
            ' otherwise.
            ReDim layout(If(header.multiplemode = 1, 18, 32) - 1)
            Buffer.BlockCopy(header.layoutdata, 0, layout, 0, layout.Length)
        End If
        closereplay()
        ' WaitOne blocks until indexrunhandle is signalled; it is held from here to the Set at the
        ' end, while the file is rewritten.
        indexrunhandle.WaitOne()
        result = writer.CreateFile("", temporary, header.multiplemode, layout, If(header.isdewarping, header.dewarpinfodata, Nothing))
        If result = 0 Then
            Using source As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.Read)
                ' Copying stops at the signature offset when there is one, so the old signatures
                ' are not carried into the new file.
                Dim limit As Long = If(header.signatureoffset > 0, header.signatureoffset, source.Length)
                Dim sampleheader(27) As Byte
                source.Seek(header.mediaoffset, SeekOrigin.Begin)
                For n As Integer = 1 To header.samplecount
                    ' Each sample is a 28-byte header followed by the rest of its encryptsize. A
                    ' header that doesn't fit before the limit ends the copy without marking
                    ' failure.
                    If source.Position + 28 > limit OrElse source.Read(sampleheader, 0, 28) < 28 Then
                        Exit For
                    End If
                    Dim sample As MediaSample = MediaSample.FromHeader(sampleheader, SAMPLEMEDIATYPE.Data, 1)
                    ' A sample that can't be parsed, read or written fails the whole rewrite.
                    If sample Is Nothing OrElse source.Read(sample.samplebuffer, 28, sample.encryptsize - 28) < sample.encryptsize - 28 OrElse
                        writer.WriteSample(sample.samplebuffer, sample.encryptsize) <> 0 Then
                        result = -1
                        Exit For
                    End If
                    ' Progress is the fraction of samples copied: 50 of 200 reports 0.25.
                    callback?.Invoke(n / header.samplecount)
                Next
            End Using
            If writer.CloseFile() <> 0 Then result = -1
        End If
        If result = 0 Then
            ' The old file is replaced only on success; otherwise the temporary file is removed,
            ' the original stays, and any non-zero result becomes -1.
            IO.File.Delete(file)
            IO.File.Move(temporary, file)
            mediafile = file
            currentpassword = password
        Else
            IO.File.Delete(temporary)
            result = -1
        End If
        indexrunhandle.Set()
    End Sub


    ' export of the open recording, to AVI or MP4, one dialog of each at a time
    Private Sub exportbutton_Click(sender As Object, e As EventArgs) Handles exportbutton.Click
        If mediastatus = 0 Then
            Return
        End If
        ' The menu is built on each click, and its lambdas pass which exporter to open.
        Dim menu As New ContextMenuStrip With {.Renderer = New SkinMenuRenderer()}
        menu.Items.Add(New SkinMenuItem(ats.GetText("fExport", 1), 0, False))
        menu.Items.Add(New SkinMenuItem(ats.GetText("fMP4Export", 1), 1, False))
        AddHandler menu.Items(0).Click, Sub() openexportdialog(False)
        AddHandler menu.Items(1).Click, Sub() openexportdialog(True)
        menu.Show(exportbutton, Point.Empty, ToolStripDropDownDirection.AboveRight)
    End Sub
    Private Sub openexportdialog(mp4 As Boolean)
        ' One dialog of each kind exists at a time: while one is running, it is brought forward
        ' instead of creating another.
        If mp4 AndAlso exportmp4running Then
            exportmp4dialog.Activate()
        ElseIf mp4 Then
            exportmp4dialog = New fMP4Export
            exportmp4dialog.Setup(replayengine, mediafile, currentkeys)
            exportmp4running = True
            exportmp4dialog.Show(Me)
        ElseIf exportavirunning Then
            exportavidialog.Activate()
        Else
            exportavidialog = New fAVIExport
            exportavidialog.Setup(replayengine, mediafile, currentkeys)
            exportavirunning = True
            exportavidialog.Show(Me)
        End If
    End Sub
    ''' <summary>
    ''' The Handles clause on the WithEvents field hooks each new dialog assigned to it. Clearing
    ''' the field and the flag here lets the next click create a fresh dialog.
    ''' </summary>
    Private Sub exportavidialog_FormClosed(sender As Object, e As FormClosedEventArgs) Handles exportavidialog.FormClosed
        exportavirunning = False
        exportavidialog = Nothing
    End Sub
    Private Sub exportmp4dialog_FormClosed(sender As Object, e As FormClosedEventArgs) Handles exportmp4dialog.FormClosed
        exportmp4running = False
        exportmp4dialog = Nothing
    End Sub

    ' a recording or a folder dropped on the tree, the open panel or the list opens
    Private Sub playtreelist_DragEnter(sender As Object, e As DragEventArgs) Handles playtreelist.DragEnter, activepanel.DragEnter, playgridcontrol.DragEnter
        ' Only file drops are accepted, shown as a copy.
        e.Effect = If(e.Data.GetDataPresent(DataFormats.FileDrop), DragDropEffects.Copy, DragDropEffects.None)
    End Sub
    Private Sub playtreelist_DragDrop(sender As Object, e As DragEventArgs) Handles playtreelist.DragDrop, activepanel.DragDrop, playgridcontrol.DragDrop
        Dim paths() As String = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
        If paths Is Nothing OrElse paths.Length = 0 Then
            Return
        End If
        ' Only the first dropped path is used. A folder opens it, and a file plays when its
        ' extension matches .ats in any case, such as "Clip.ATS"; anything else is ignored.
        If Directory.Exists(paths(0)) Then
            openfolder(paths(0))
        ElseIf Path.GetExtension(paths(0)).ToLower = ".ats" Then
            AutoPlay(paths(0))
        End If
    End Sub

End Class
