' Part of the replay player form: it loads a recording folder into a tree, lays out sixteen video
' viewers, and handles sidebar dragging, fullscreen, keyboard shortcuts, audio volume and the
' form's load and close lifecycle. AutoPlay and LoadSceneFolder share one sequence: detach the
' watch thread, index thread and folder data, close any open replay, rebuild the tree with
' loadplaylist, then reattach only when the folder's index file exists. The Load handler fills
' videoviewers, which the handler wiring, placevideoviewers and selection all index by position 0
' to 15. modalflag is set while a dialog is open, and the two scene entry points return early
' while it is set. replayindex, replaydetail and mediareplaymode together decide which viewers are
' placed and shown.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Linq
Imports System.Windows.Forms
Imports atscommon
Imports atscommon.GridData
Imports lanradex
Imports pritelio
Imports pelbera
Imports atsobservercommon
Imports telmevia
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraCharts
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports System.IO
Imports System.Runtime.InteropServices
Partial Public Class fATSPlayer
    Inherits fSkin

    '  subclassed properties
    ' limit the avi export instances to one at a time for now
    Private WithEvents exportavidialog As fAVIExport
    Private WithEvents exportmp4dialog As fMP4Export
    ''' <summary>
    ''' Created in the Load handler over playgrid, the grid bound to exporttable.
    ''' </summary>
    Private WithEvents exportgridhelper As SkinGridHelper(Of EXPORTRow)

    ' engine subclassing
    Public Sub AutoPlay(filename As String)
        ' Set while the legend or snapshot dialog is open, so a scene change never happens under a
        ' modal dialog.
        If modalflag Then
            Return
        End If
        If Not File.Exists(filename) Then
            Return
        End If
        mediafile = filename
        ' getshortname writes the folder part, trailing separator included, into mediafolder
        ' through its ByRef parameter, so the next line works on the recording's own folder.
        medianame = getshortname(mediafile, mediafolder)
        mediafolder = risetoindexedfolder(mediafolder)
        launchreason = 1
        ' this call comes from the WM_COPYDATA and cannot race: 
        ' we are either not opened, or already opened
        If formshownstatus >= 2 Then
            SkinTextCenter = "[ " + mediafolder.TrimEnd(Path.DirectorySeparatorChar) + " ]"
            ' cleanup player instance
            detachwatchthread()
            detachindexthread()
            detachfolderdata()
            If mediastatus > 0 Then
                closereplay()
            End If
            ' Close any open find panels so the reloaded tree and grid are not left filtered by
            ' the previous search.
            If playtreelist.IsFindPanelVisible Then
                searchbutton.PerformClick()
            End If
            If playgrid.IsFindPanelVisible Then
                playgrid.HideFindPanel()
            End If
            '(re)load the current scene
            loadplaylist(mediafolder)
            refreshindexpanel()
            ' The concatenation relies on mediafolder ending with a separator. Without an index
            ' file the tree is still shown, but no folder data or threads are attached.
            If File.Exists(mediafolder + INDEXFILE) Then
                attachfolderdata()
                attachindexthread()
                attachwatchthread()
            End If
            ' show accordingly
            If Not treebutton.Checked Then
                treebutton.PerformClick()
            End If
            ' Bring the process to the foreground by id before activating the form and opening the
            ' replay.
            AppActivate(Diagnostics.Process.GetCurrentProcess.Id)
            Activate()
            openreplay(1)
            selectopenrecording()
        End If
    End Sub

    Public Sub LoadSceneFolder()
        If modalflag Then
            Return
        End If
        ' mediafolder is overwritten before the existence check, so a missing record path still
        ' replaces it.
        mediafolder = ats.recordpath
        If Not Directory.Exists(mediafolder) Then
            Return
        End If
        ' Unlike AutoPlay, this path opens no replay and does not activate the window.
        launchreason = 2
        If formshownstatus >= 2 Then
            'set the new scene
            SkinTextCenter = "[ " + mediafolder.TrimEnd(Path.DirectorySeparatorChar) + " ]"
            ' cleanup player instance
            detachwatchthread()
            detachindexthread()
            detachfolderdata()
            If mediastatus > 0 Then
                closereplay()
            End If
            If playtreelist.IsFindPanelVisible Then
                searchbutton.PerformClick()
            End If
            If playgrid.IsFindPanelVisible Then
                playgrid.HideFindPanel()
            End If
            '(re)load the current scene
            loadplaylist(mediafolder)
            refreshindexpanel()
            If File.Exists(mediafolder + INDEXFILE) Then
                attachfolderdata()
                attachindexthread()
                attachwatchthread()
            End If
        End If
    End Sub

    ' mouse resize tracking for lateral grid
    ' done here, bypassing skin skincontrol handlers for performance
    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If fullscreenactive Then
            Return
        End If
        If Not sidebarstatus Then
            Return
        End If
        ' resizestart and resizeside are captured in OnMouseDown, so resizelayout receives only
        ' the current absolute X. The cursor is assigned only when it differs, avoiding a
        ' reassignment on every move.
        If resizeflag Then
            resizelayout(e.Location.X)
        ElseIf resizearea.Contains(e.Location) Then
            If Cursor <> Cursors.VSplit Then
                Cursor = Cursors.VSplit
            End If
        ElseIf Cursor <> Cursors.Default Then
            Cursor = Cursors.Default
        End If
    End Sub
    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        Cursor = Cursors.Default
    End Sub
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If fullscreenactive Then
            Return
        End If
        If Not sidebarstatus Then
            Return
        End If
        If resizearea.Contains(e.Location) Then
            resizestart = e.Location.X
            resizeside = rightbackpanel.Width
            resizeflag = True
        End If
    End Sub
    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' Cleared with no fullscreen or sidebar check, so a drag always ends on release.
        resizeflag = False
    End Sub
    Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
        MyBase.OnMouseDoubleClick(e)
        If resizearea.Contains(e.Location) Then
            ' Resets the sidebar to 340 logical pixels scaled by DPI; a factor of 1.5 gives
            ' CInt(510.0) = 510.
            resizemainlayout(CInt(340.0F * Skin.monitordpixfactor), True)
        End If
    End Sub

    ' player initialization
    Private Sub fATSPlayer_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Sixteen viewers in fixed order; attachviewerhandlers stores each position in Tag, and
        ' the click handlers read it back as the viewer index.
        videoviewers = New BaseViewer(15) {
            UcBaseViewer1,
            UcBaseViewer2,
            UcBaseViewer3,
            UcBaseViewer4,
            UcBaseViewer5,
            UcBaseViewer6,
            UcBaseViewer7,
            UcBaseViewer8,
            UcBaseViewer9,
            UcBaseViewer10,
            UcBaseViewer11,
            UcBaseViewer12,
            UcBaseViewer13,
            UcBaseViewer14,
            UcBaseViewer15,
            UcBaseViewer16
        }
        attachviewerhandlers()
        attachenginehandlers()

        ' export grid bindings
        playgridcontrol.DataSource = exporttable
        ' Grid styling helper for the export grid; the first column is then sorted descending.
        exportgridhelper = New SkinGridHelper(Of EXPORTRow)(playgrid, True, SkinGridStyle.Light)
        playgrid.ClearSorting()
        playgrid.Columns(0).SortOrder = ColumnSortOrder.Descending
        ' Column 1 is shown through a custom format provider rather than the default date format.
        playcolumn1.DisplayFormat.Format = New FreeDateProvider
        playcolumn1.DisplayFormat.FormatType = FormatType.Custom

        ' load language texts
        ats.LoadTexts(Me)
        droptext = ats.GetText(Name, 12)
        searchtext = ats.GetText(Name, 13)

        mainreplaycontroller.SetText("1 min")

        videoallowupsampling = False
        videomaintainratio = True
        videofullscreenmode = False
        ' Paired with DetachFromHost in FormClosing.
        replayengine.AttachToHost(Me)
        audiompegplayer = New ManagedAudioMPEGPlayer(STREAMSOURCE.FILE)
        ' Starts at full volume, and the player is given the matching level right away, since
        ' setting the slider value does not pass through the scroll handler.
        SSlider1.Value = MAXAUDIOVOLUMELEVEL
        updateaudiovolumelevel(MAXAUDIOVOLUMELEVEL)

        ' video panel handlers
        videoselector.AddToContainer(videocorepanel)
        timelabel.BringToFront()

        ' conext menus
        videomenu.Renderer = New SkinMenuRenderer()
        videomenu.Items.Add(New SkinMenuItem(ats.GetText(Name, 20), 0, False))
        videomenu.Items.Add(New SkinMenuItem(ats.GetText(Name, 21), 1, False))
        videomenu.Items.Add(New SkinMenuItem(ats.GetText(Name, 22), 2, False))
        ' Menu items 0 to 2 mirror the three flags set above, in that order; the Escape key relies
        ' on item 2 being the fullscreen entry.
        DirectCast(videomenu.Items(0), SkinMenuItem).Checked = videoallowupsampling
        DirectCast(videomenu.Items(1), SkinMenuItem).Checked = videomaintainratio
        DirectCast(videomenu.Items(2), SkinMenuItem).Checked = videofullscreenmode
        ' One context menu instance is shared by all sixteen viewers.
        For i As Integer = 0 To videoviewers.Length - 1
            videoviewers(i).ContextMenuStrip = videomenu
        Next
        openmenu.Renderer = New SkinMenuRenderer()
        openmenu.Items.Add(New SkinMenuItem(ats.GetText(Name, 24), 0, False))
    End Sub
    Private Sub attachviewerhandlers()
        ' The fixed bound 15 matches the sixteen-element videoviewers array. Both double-click
        ' events go to the same handler.
        For i As Integer = 0 To 15
            AddHandler videoviewers(i).Click, AddressOf videoclickhandler
            AddHandler videoviewers(i).VideoDoubleClick, AddressOf videodoubleclickhandler
            AddHandler videoviewers(i).TransactDoubleClick, AddressOf videodoubleclickhandler
            AddHandler videoviewers(i).SnapshotProvided, AddressOf videosnapshothandler
            videoviewers(i).Tag = i
        Next
    End Sub
    Private Sub detachviewerhandlers()
        ' Removes exactly the handlers added in attachviewerhandlers; the Tag values stay in
        ' place.
        For i As Integer = 0 To 15
            RemoveHandler videoviewers(i).Click, AddressOf videoclickhandler
            RemoveHandler videoviewers(i).VideoDoubleClick, AddressOf videodoubleclickhandler
            RemoveHandler videoviewers(i).TransactDoubleClick, AddressOf videodoubleclickhandler
            RemoveHandler videoviewers(i).SnapshotProvided, AddressOf videosnapshothandler
        Next
    End Sub
    Private Sub fATSPlayer_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' an export dialog asks before its export is cancelled (Mono closes owned forms only after)
        If exportavirunning AndAlso Not e.Cancel Then exportavidialog.Close()
        If exportmp4running AndAlso Not e.Cancel Then exportmp4dialog.Close()

        ' Closing is cancelled only if the export dialog refused its own close and no
        ' application-wide close flag is set; otherwise teardown continues.
        If exportavirunning AndAlso exportavidialog.formclosecancelled AndAlso
            Not Skin.mastercloseflag AndAlso Not ats.windowcloseflag Then
            e.Cancel = True
            Return
        End If
        If exportmp4running AndAlso exportmp4dialog.formclosecancelled AndAlso
            Not Skin.mastercloseflag AndAlso Not ats.windowcloseflag Then
            e.Cancel = True
            Return
        End If

        ' release
        If previewloaded Then
            previewimage?.Dispose()
        End If
        ' Timers stop before the threads and folder data are detached.
        indexsynctimer.Enabled = False
        contexttimer.Enabled = False
        detachwatchthread()
        detachindexthread()
        detachfolderdata()
        If mediastatus > 0 Then
            closereplay()
        End If
        replayengine.DetachFromHost()
        videoselector.RemoveFromContainer()
        detachviewerhandlers()
        detachenginehandlers()

        ' local settings
        If mediafolder <> "" Then
            ats.atslocal.playerfolder = mediafolder
        End If

        ' final dispose
        audiompegplayer.Dispose()
    End Sub
    Private Sub updateaudiovolumelevel(level As Integer)
        ' Convert the values
        Dim leftChannelValue As Integer = CInt(level / MAXAUDIOVOLUMELEVEL * MAXAUDIOVOLUMELEVELLOW)
        Dim rightChannelValue As Integer = CInt(level / MAXAUDIOVOLUMELEVEL * MAXAUDIOVOLUMELEVELLOW)

        audiompegplayer.SetVolume(leftChannelValue, rightChannelValue)
    End Sub
    ' signal warning signature
    Private Sub videosignatureerror()
        signbutton.Image = My.Resources.mon_signred
        ats.MessageBox(Me, ats.GetText(Name, 200), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical,
               ats.msgboxtitle)
    End Sub
    ' audio adjust
    Private Sub SSlider1_ValueScroll(sender As Object) Handles SSlider1.ValueScroll
        updateaudiovolumelevel(SSlider1.Value)
    End Sub
    ' fullscreen mode
    Private Sub togglefullscreen(activate As Boolean)
        fullscreenactive = activate
        ' The form stays hidden while it is rearranged and is shown again at the end.
        Hide()
        If activate Then
            ' Location, size, video panel position and sidebar width are saved here and restored
            ' when fullscreen is left.
            backupformlocation = Location
            backupformsize = Size
            backupvideo = videocorepanel.Location
            backupside = rightbackpanel.Width
            UpdateBorderStyle(FormStyle.Capture)
            SuspendLayout()
            Left = Screen.PrimaryScreen.Bounds.Left
            Top = Screen.PrimaryScreen.Bounds.Top
            ' Width comes from ats.monitorhresolution, while position and height come from the
            ' primary screen bounds.
            Width = ats.monitorhresolution
            Height = Screen.PrimaryScreen.Bounds.Height
            videocorepanel.BringToFront()
            videocorepanel.Location = New Point(0, 0)
            ' The video panel fills the whole client area, and the context control and its timer
            ' are stopped.
            videocorepanel.Size = ClientSize
            ResumeLayout()
            contextcontrol?.Hide()
            contexttimer.Enabled = False
            TopMost = True
        Else
            ' TopMost is dropped before the border style and the saved geometry are restored.
            TopMost = False
            UpdateBorderStyle(FormStyle.Fullscreen)
            SuspendLayout()
            Location = backupformlocation
            Size = backupformsize
            ResumeLayout()
            videocorepanel.Location = backupvideo
            ' Reapplies the saved sidebar width through the normal layout routine.
            resizemainlayout(backupside, True)
        End If
        Show()
    End Sub

    ' accelerators
    Private Sub fATSPlayer_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' While a find panel has focus, keys are left for typing instead of replay shortcuts.
        If playtreelist.IsFindPanelActive() Then
            Return
        End If
        If playgrid.IsFindPanelActive() Then
            Return
        End If
        Select Case e.KeyCode
            Case Keys.Space, Keys.MediaPlayPause
                mainreplaycontroller.ForceAction(ReplayAction.TOGGLE)
            Case Keys.Pause, Keys.MediaStop
                mainreplaycontroller.ForceAction(ReplayAction.Pause)
            Case Keys.Left, Keys.Back
                mainreplaycontroller.ForceAction(ReplayAction.SKIPBACK)
            Case Keys.Right
                mainreplaycontroller.ForceAction(ReplayAction.SKIPFORWARD)
            Case Keys.Add
                mainreplaycontroller.ForceAction(ReplayAction.SPEEDINCREASE)
            Case Keys.Subtract
                mainreplaycontroller.ForceAction(ReplayAction.SPEEDDECREASE)
            Case Keys.Escape
                'avoid crash in combination with libvlc if fullscreen set directly
                If fullscreenactive Then
                    ' Menu item 2 is unchecked so the fullscreen menu entry stays in step with the
                    ' state.
                    togglefullscreen(False)
                    DirectCast(videomenu.Items(2), SkinMenuItem).Checked = False
                End If
        End Select
    End Sub

    ' utils
    Private Function getshortname(filename As String, Optional ByRef folder As String = "") As String
        ' folder is reset first, so every early return also leaves it empty.
        folder = ""
        If filename = "" Then
            Return ""
        End If
        Dim i As Integer
        i = filename.LastIndexOf(Path.DirectorySeparatorChar)
        If i = -1 Then
            Return ""
        End If
        ' Example: "C:\rec\cam1.ats" sets folder to "C:\rec\" and returns "cam1.ats"; a name with
        ' no separator returns "" and leaves folder "".
        folder = filename.Substring(0, i + 1)
        Return filename.Substring(i + 1)
    End Function

    ' tree helpers
    Private Sub loadplaylist(folder As String)
        ' searchflag stays set for the whole rebuild and is cleared once the tree is loaded.
        searchflag = True
        ' force UI update for external responsive update
        Refresh()
        ' The tag marks the tree as being loaded and is cleared at the end.
        playtreelist.Tag = "tagged"
        playtreelist.Nodes.Clear()
        videoplaylist.Clear()

        ' Root at level 0 with extension "ats", so only .ats files are collected at every depth.
        videoroot = New TreeListLevel With {
            .level = 0,
            .fullpath = folder,
            .folderpath = folder,
            .shortname = "",
            .completename = "",
            .isfile = False,
            .extension = "ats",
            .comparer = comparer
        }
        ' Folders are listed down to level 3, and files are searched at every folder created.
        buildtree(videoroot, videoplaylist, 3)
        Dim showtree As Boolean = playtreelist.Visible
        ' A visible tree is hidden during the unbound load and shown again afterwards.
        If showtree Then
            playtreelist.Visible = False
        End If
        playtreelist.BeginUnboundLoad()
        loadtree(playtreelist, Nothing, videoroot)
        playtreelist.EndUnboundLoad()
        playtreelist.Selection.Clear()
        playtreelist.Tag = Nothing
        If showtree Then
            playtreelist.Visible = True
        End If
        searchflag = False
        activepanel.Refresh()
    End Sub
    Private Sub loadtree(list As SkinTreeList, parent As TreeListNode, level As TreeListLevel)
        Dim completename As String = level.completename
        For i As Integer = 0 To level.content.Count - 1
            Dim sublevel As TreeListLevel = level.content(i)
            ' Names accumulate with spaces from an empty root name, so a file under folder "site"
            ' gets " site cam1.ats", with a leading space.
            sublevel.completename = completename + " " + sublevel.shortname
            ' Each node carries its TreeListLevel, and the level keeps a back-reference to its
            ' node.
            Dim subnode As TreeListNode = list.AppendNode(New Object() {sublevel.shortname}, parent, sublevel)
            sublevel.node = subnode
            If Not sublevel.isfile Then
                loadtree(list, subnode, sublevel)
            End If
        Next
    End Sub
    Private Sub buildtree(level As TreeListLevel, playlist As List(Of TreeListLevel), maxlevel As Integer)
        Dim folderlist As String()
        ' Subfolders are listed only below maxlevel; with maxlevel 3, folders at level 3 get no
        ' subfolders but still get their files. A listing error leaves this level empty, so the
        ' parent later prunes it.
        If level.level < maxlevel Then
            Try
                folderlist = Directory.GetDirectories(level.fullpath)
            Catch ex As Exception
                Return
            End Try
        Else
            folderlist = New String() {}
        End If
        Dim namelist As New List(Of String)
        For i As Integer = 0 To folderlist.Length - 1
            ' Paths are normalized to end with a separator, so the name is taken as the last
            ' segment after trimming.
            If Not folderlist(i).EndsWith(Path.DirectorySeparatorChar) Then
                folderlist(i) += Path.DirectorySeparatorChar
            End If
            Dim upperpath As String = folderlist(i).TrimEnd(Path.DirectorySeparatorChar)
            Dim j As Integer = upperpath.LastIndexOf(Path.DirectorySeparatorChar)
            If j = -1 Then
                namelist.Add(upperpath)
            Else
                namelist.Add(upperpath.Substring(j + 1))
            End If
        Next
        ' Sorts folderlist by a copy of the names with a natural comparer, so "cam2" comes before
        ' "cam10".
        Array.Sort(namelist.ToArray, folderlist, New atscomm.NaturalComparer())
        ' first pass to complete the folders and collect into playlist in order
        For i As Integer = 0 To folderlist.Length - 1
            Dim folder As String = folderlist(i)
            Dim sublevel As New TreeListLevel
            sublevel.parent = level
            sublevel.level = level.level + 1
            sublevel.fullpath = folder
            sublevel.folderpath = folder
            sublevel.shortname = getshortname(folder.TrimEnd(Path.DirectorySeparatorChar))
            sublevel.completename = ""
            sublevel.isfile = False
            sublevel.extension = level.extension
            sublevel.comparer = comparer
            level.content.Add(sublevel)
            ' Depth-first recursion, so files in subfolders reach playlist before this level's own
            ' files are added.
            buildtree(sublevel, playlist, maxlevel)
        Next
        Dim filelist As String()
        Try
            filelist = Directory.GetFiles(level.fullpath, "*." + level.extension, SearchOption.TopDirectoryOnly)
        Catch ex As Exception
            Return
        End Try
        For i As Integer = 0 To filelist.Length - 1
            Dim sublevel As New TreeListLevel With {
                .parent = level,
                .level = level.level + 1,
                .fullpath = filelist(i),
                .folderpath = level.fullpath,
                .shortname = getshortname(filelist(i)),
                .isfile = True,
                .extension = level.extension,
                .comparer = comparer
            }
            level.content.Add(sublevel)
            level.filecount += 1
        Next
        ' Removes folders with no content; because this runs at every level after recursion, empty
        ' subtrees are pruned from the bottom up.
        level.content.RemoveAll(Function(sublevel As TreeListLevel) _
                              Not sublevel.isfile AndAlso sublevel.content.Count = 0)
        'final sort: folders first, files after, internally by natural sort
        level.content.Sort()
        ' playlist receives this level's files in their final sorted order.
        For i As Integer = 0 To level.content.Count - 1
            If level.content(i).isfile Then
                playlist.Add(level.content(i))
            End If
        Next
    End Sub

    ' direct user actions
    Private Sub showlegenddialog()
        ' Makes AutoPlay and LoadSceneFolder return early while the dialog is open.
        modalflag = True
        Dim form As New fLegend
        form.ShowDialog(Me)
        form.Dispose()
        modalflag = False
    End Sub

    ' video viewers layout
    Private Sub placevideoviewers(mode As Integer, detailindex As Integer, rebuild As Boolean)
        Dim columns As Integer = 0
        Dim rows As Integer = 0
        Dim viewersize As Size
        Dim marginx As Integer
        Dim marginy As Integer
        Dim startindex As Integer = 0
        ' A rebuild hides all viewers and the selector first; only the viewers for the mode are
        ' shown again at the end.
        If rebuild Then
            videoselector.Visible(True) = False
            For i As Integer = 0 To 15
                videoviewers(i).Visible = False
            Next
        End If
        ' Mode is the viewer count: 1 to 1x1, 4 to 2x2, 6 to 3x2, 8 to 4x2, 9 to 3x3, 12 to 4x3
        ' and 16 to 4x4.
        Select Case mode
            Case 1
                columns = 1
                rows = 1
            Case 4
                columns = 2
                rows = 2
            Case 6
                columns = 3
                rows = 2
            Case 8
                columns = 4
                rows = 2
            Case 9
                columns = 3
                rows = 3
            Case 12
                columns = 4
                rows = 3
            Case 16
                columns = 4
                rows = 4
        End Select
        ' Margins are 12 pixels scaled by DPI when windowed. In fullscreen they are 2 when
        ' mediareplaymode is above 1, otherwise 0.
        marginx = If(fullscreenactive, If(mediareplaymode > 1, 2, 0), CInt(12.0F * Skin.monitordpixfactor))
        marginy = If(fullscreenactive, If(mediareplaymode > 1, 2, 0), CInt(12.0F * Skin.monitordpiyfactor))
        If columns > 0 Then
            ' Example: a panel 800 wide with margin 12 and 4 columns gives (800 - 24 - 6) \ 4 =
            ' 192, and viewers sit at x = 12 + 194 * column, with 2-pixel gaps.
            viewersize.Width = (videocorepanel.Width - 2 * marginx - (columns - 1) * 2) \ columns
            viewersize.Height = (videocorepanel.Height - 2 * marginy - (rows - 1) * 2) \ rows
        End If
        ' In single mode only the viewer at detailindex is placed and shown, filling the panel.
        If mode = 1 Then
            startindex = detailindex
        End If
        For row As Integer = 0 To rows - 1
            For column As Integer = 0 To columns - 1
                videoviewers(startindex + row * columns + column).Location = New Point(marginx + (viewersize.Width + 2) * column, marginy + (viewersize.Height + 2) * row)
                videoviewers(startindex + row * columns + column).Size = viewersize
            Next
        Next
        If rebuild Then
            For i As Integer = 0 To mode - 1
                videoviewers(startindex + i).Visible = True
            Next
        End If
        ' In multi-viewer modes the selector frames the current viewer again after the layout.
        If replayindex > -1 AndAlso mode > 1 Then
            videoselector.SelectControl(videoviewers(replayindex))
        End If
    End Sub
    Private Sub selectvideoviewer(index As Integer)
        ' Reselecting the current viewer is a no-op.
        If replayindex = index Then
            Return
        End If
        videoselector.Visible(True) = False
        fishbutton.Enabled = False
        If dewarppanel.Visible Then
            dewarppanel.Visible = False
        End If
        replayindex = index
        If index <> -1 Then
            ' The dewarp button is enabled only when the engine returns an index above -1 for the
            ' device, a dewarp entry exists and ats.runmode is 0.
            If replayengine.SelectDeviceContent(index) > -1 AndAlso dewarpindexlist.ContainsKey(index) AndAlso ats.runmode = 0 Then
                fishbutton.Enabled = True
            End If
            ' The selector frame is shown only in grid layouts, not in detail view.
            If mediareplaymode > 1 AndAlso Not replaydetail Then
                videoselector.SelectControl(videoviewers(index))
            End If
        End If
    End Sub
    Private Sub videoclickhandler(sender As Object)
        Dim index As Integer = CInt(DirectCast(sender, BaseViewer).Tag)
        selectvideoviewer(index)
    End Sub
    Private Sub videodoubleclickhandler(sender As Object)
        Dim index As Integer = CInt(DirectCast(sender, BaseViewer).Tag)
        ' Ignored in single-viewer mode. replayindex is set directly, skipping the selection
        ' logic, before the toggle.
        If mediareplaymode <> 1 Then
            replayindex = index
            togglereplaymodedetail()
        End If
    End Sub
    Private Sub videosnapshothandler(data As Byte(), timestamp As Long)
        ' A snapshot with no data opens no dialog.
        If data Is Nothing Then
            Return
        End If
        modalflag = True
        Dim form As New fShot
        form.Snapshot(data, timestamp)
        form.ShowDialog(Me)
        form.Dispose()
        modalflag = False
    End Sub
    Private Sub togglereplaymodedetail()
        ' Entering detail view shows only the viewer at replayindex; leaving it restores the full
        ' mediareplaymode grid starting at viewer 0.
        If Not replaydetail Then
            replaydetail = True
            placevideoviewers(1, replayindex, True)
            replayengine.SetDetailDeviceContent(replayindex)
            Return
        End If
        replaydetail = False
        placevideoviewers(mediareplaymode, 0, True)
        replayengine.ResetDetailDeviceContent(True)
    End Sub
    Private Sub videocorepanel_SizeChanged(sender As Object, e As EventArgs) Handles videocorepanel.SizeChanged
        ' Viewers are repositioned without a rebuild, so their visibility is unchanged.
        If mediareplaymode > 0 Then
            If Not replaydetail Then
                placevideoviewers(mediareplaymode, 0, False)
            Else
                placevideoviewers(1, replayindex, False)
            End If
        End If
        ' Keeps the loading image centered in the video panel.
        loadingimage.Left = (videocorepanel.Width - loadingimage.Width) \ 2
        loadingimage.Top = (videocorepanel.Height - loadingimage.Height) \ 2
    End Sub

End Class
