Imports System.IO
Imports System.Threading
Imports System.Security.Cryptography.Pkcs
Imports atscommon
Imports atscommon.GridData
Imports pritelio
Imports atsobservercommon
Imports telmevia
Imports DevExpress.XtraTreeList.Nodes
Partial Public Class fATSPlayer

    ' engine handlers, as fMask attaches them
    Private Sub attachenginehandlers()
        ' Each AddHandler here has a matching RemoveHandler in detachenginehandlers with the same
        ' delegate. Attaching twice without detaching in between would make every engine event run
        ' its handler twice.
        AddHandler replayengine.VideoSample, AddressOf enginevideosamplehandler
        AddHandler replayengine.AudioSample, AddressOf engineaudiosamplehandler
        AddHandler replayengine.SyncClock, AddressOf enginesyncclockhandler
        AddHandler replayengine.Paused, AddressOf enginepausedhandler
    End Sub
    Private Sub detachenginehandlers()
        RemoveHandler replayengine.VideoSample, AddressOf enginevideosamplehandler
        RemoveHandler replayengine.AudioSample, AddressOf engineaudiosamplehandler
        RemoveHandler replayengine.SyncClock, AddressOf enginesyncclockhandler
        RemoveHandler replayengine.Paused, AddressOf enginepausedhandler
    End Sub
    Private Sub enginevideosamplehandler(index As Integer, sample As MediaSample, donehandle As ManualResetEvent)
        ' The done handle is set only after RenderSample returns, so anything waiting on it goes
        ' on once the frame has been handed to the viewer.
        videoviewers(index).RenderSample(sample)
        donehandle.Set()
    End Sub
    Private Sub engineaudiosamplehandler(index As Integer, sample As MediaSample)
        ' only the selected camera is heard
        If index = Math.Max(replayindex, 0) Then
            audiompegplayer.RenderAudioSample(sample)
        End If
    End Sub
    Private Sub enginesyncclockhandler(timestamp As Long, replaytime As Date, presentationtime As Date, progress As Integer)
        ' a tick posted before the recording closed leaves the labels of none
        If mediastatus = 0 Then
            Return
        End If
        ' Integer division by 10 scales the engine's progress to the bar: 537 becomes 53.
        SProgressBar1.Value = progress \ 10
        timelabel.Text = replaytime.ToString("dd.MM.yyyy HH:mm:ss")
    End Sub
    Private Sub enginepausedhandler(reason As Integer)
        ' the engine stopped at an end: switch to paused mode, or go on with the next recording
        BeginInvoke(Sub()
                        replayengine.Pause()
                        mainreplaycontroller.ResetDirection()
                        If reason = PAUSEREASON.reachedstart Then
                            SProgressBar1.Value = SProgressBar1.Minimum
                        ElseIf reason = PAUSEREASON.reachedend Then
                            SProgressBar1.Value = SProgressBar1.Maximum
                            ' Only a stop at the end chains to the next recording. A stop at the
                            ' start just leaves the player paused.
                            If autobutton.Checked Then
                                playnextrecording()
                            End If
                        End If
                    End Sub)
    End Sub
    Private Sub playnextrecording()
        ' The open recording is found by full path. If it is not in the playlist, FindIndex gives
        ' -1 and nothing happens.
        Dim current As Integer = videoplaylist.FindIndex(Function(level As TreeListLevel) level.fullpath = mediafile)
        ' At the last entry of the playlist there is no next recording, so playback stays paused
        ' at the end.
        If current < 0 OrElse current + 1 >= videoplaylist.Count Then
            Return
        End If
        Dim nextlevel As TreeListLevel = videoplaylist(current + 1)
        ' mediafile and medianame are set before closereplay and openreplay because openreplay
        ' reads both: the file to load and the name shown in the password prompt.
        mediafile = nextlevel.fullpath
        medianame = nextlevel.shortname
        closereplay()
        ' Reason 3 is not 2, so an encrypted next recording prompts for its password instead of
        ' reusing currentpassword.
        openreplay(3)
        ' The tree is updated before the status check, so a refused or failed open clears the
        ' focused node.
        selectopenrecording()
        ' mediastatus is above 0 only if openreplay reached its end, since closereplay has just
        ' set it to 0.
        If mediastatus > 0 Then
            mainreplaycontroller.ForceAction(ReplayAction.PLAY)
        End If
    End Sub
    Private Sub selectopenrecording()
        ' the tree shows the recording that is open, none after a refusal, so that a click on one opens it
        playtreelist.Tag = "tagged"
        ' With mediastatus 0 the predicate matches nothing, Find gives Nothing, and ?. turns that
        ' into Nothing, so no node is focused.
        playtreelist.FocusedNode = videoplaylist.Find(Function(level As TreeListLevel) mediastatus > 0 AndAlso level.fullpath = mediafile)?.node
        playtreelist.Tag = Nothing
    End Sub

    ' replay open and close
    Private Sub openreplay(reason As Integer)
        Dim lasterror As Integer
        Dim header As cATSHeader = replayengine.LoadHeader(mediafile, lasterror)
        ' Without a readable header the open stops here, leaving mediastatus and the media fields
        ' as closereplay left them.
        If header Is Nothing Then
            ats.MessageBox(Me, ats.GetText(Name, 35), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, ats.msgboxtitle)
            Return
        End If
        Dim password As String = ""
        If header.isencrypted AndAlso reason = 2 Then
            ' reopened after a change of its own: the password is known
            password = currentpassword
        ElseIf header.isencrypted Then
            ' modalflag is true only while the password dialog is up.
            modalflag = True
            password = ats.InputBox(Me, ats.GetText(Name, 33), medianame, ats.GetText(Name, 32), "", 50, My.Resources.lock_active, True, "●"c, False, Nothing)
            modalflag = False
            ' A cancelled prompt gives Nothing and aborts the open before any keys change.
            If password Is Nothing Then
                Return
            End If
        End If
        ' The keys must exist before LoadATSFile, which receives them, and before the viewers and
        ' audio player are opened with them.
        setpasswordkeys(password)
        loadingimage.Visible = True
        ' Refresh paints the loading image at once, because LoadATSFile runs on this thread and no
        ' paint message is handled until it returns.
        loadingimage.Refresh()
        Dim result As Integer = replayengine.LoadATSFile(mediafile, decryptkey128, decryptkey192, decryptkey256, Nothing)
        loadingimage.Visible = False
        ' A result of -2 gets its own message text (34). Any other negative result gets the same
        ' text as a missing header (35).
        If result = -2 Then
            ats.MessageBox(Me, ats.GetText(Name, 34), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, ats.msgboxtitle)
            Return
        ElseIf result < 0 Then
            ats.MessageBox(Me, ats.GetText(Name, 35), MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, ats.msgboxtitle)
            Return
        End If
        ' The header and password are stored only after a successful load, so a failed attempt
        ' does not replace them.
        mediafileheader = header
        mediapassword = password
        ' getencryptionstatus reads mediafileheader and mediafile, so it has to come after the
        ' assignment above.
        mediaencryptionstatus = If(header.isencrypted, getencryptionstatus(), 0)
        ' A header without multiple mode gets a single viewer. Otherwise its layout mode gives the
        ' number of viewers.
        mediareplaymode = If(header.multiplemode > 0, header.layoutmode, 1)

        ' dewarp settings per device, and the viewers showing such a device
        dewarpinfostore.Clear()
        dewarpindexlist.Clear()
        If header.isdewarping Then
            For Each info As VideoDewarpInfo In VideoDewarpInfo.FromData(header.dewarpinfodata)
                ' Entries are keyed by device id, so a later entry for the same device replaces an
                ' earlier one.
                dewarpinfostore(info.deviceid) = info
            Next
            For i As Integer = 0 To mediareplaymode - 1
                ' Viewer i shows the device the engine selects for content i. When
                ' SelectDeviceContent returns -1, device 0 is assumed.
                Dim deviceid As Short = If(replayengine.SelectDeviceContent(i) > -1, replayengine.GetSelectedDevice(), 0S)
                If dewarpinfostore.ContainsKey(deviceid) Then
                    ' An entry in dewarpindexlist marks viewer i as dewarping, starting at index
                    ' 0.
                    dewarpindexlist(i) = 0
                    videoviewers(i).SetupDewarpEffect(dewarpinfostore(deviceid).lensprofiledata, dewarpinfostore(deviceid).tiltorientation,
                                                      dewarpinfostore(deviceid).outputwidth, dewarpinfostore(deviceid).aspectratio)
                End If
            Next
        End If

        ' the viewers are placed and shown first, so that their surfaces have windows to open on
        replaydetail = False
        ' placevideoviewers runs before Open, as the comment above requires.
        placevideoviewers(mediareplaymode, 0, True)
        For i As Integer = 0 To mediareplaymode - 1
            ' Only the first mediareplaymode viewers are opened. closereplay hides all
            ' MAXVIDEOVIEWERS of them.
            videoviewers(i).Open(decryptkey128, decryptkey192, decryptkey256, 0, 0)
            videoviewers(i).SetVideoOption(BaseViewer.VIDEOOPTIONS.VIDEOUPSAMPLE, videoallowupsampling)
            videoviewers(i).SetVideoOption(BaseViewer.VIDEOOPTIONS.VIDEOASPECTRATIO, videomaintainratio)
        Next
        audiompegplayer.SetKeys(decryptkey128, decryptkey192, decryptkey256)
        selectvideoviewer(0)
        mediastatus = 1
        ' mediatokenid goes up by one on every successful open.
        mediatokenid += 1
        Dim subtype As Short
        Dim first, last As Long
        ' Index positions 0 and 1 of camera 0 give the first and last timestamps, and their
        ' difference is the duration in ticks.
        replayengine.GetVideoIndex(0, 0, False, subtype, first)
        replayengine.GetVideoIndex(0, 1, False, subtype, last)
        mediaduration = last - first
        ' For example, 36,000,000,000 ticks shows as "01:00:00". The hh format takes only the
        ' hours component, so any whole days are not shown.
        durationlabel.Text = TimeSpan.FromTicks(mediaduration).ToString("hh\:mm\:ss")
        mainreplaycontroller.Reset()
        replayengine.ChangeSpeed(1, 1)
        ' verifysignature needs mediafileheader and mediafile of this recording, both set above.
        verifysignature()
        notebutton.Visible = getnote() <> ""
        activepanel.Refresh()
        ' show the first frames
        replayengine.SeekProgress(0)
    End Sub
    Private Sub closereplay()
        ' an export dialog belongs to the recording it was opened on
        exportavidialog?.Close()
        exportmp4dialog?.Close()
        ' The engine is paused before Reset, and the viewers are closed after it.
        replayengine.Pause()
        replayengine.Reset()
        For i As Integer = 0 To MAXVIDEOVIEWERS - 1
            If videoviewers(i).IsOpen Then
                videoviewers(i).Close()
            End If
            videoviewers(i).Visible = False
        Next
        audiompegplayer.Reset()
        selectvideoviewer(-1)
        ' With mediastatus 0, enginesyncclockhandler ignores ticks that are still queued.
        mediastatus = 0
        replaydetail = False
        mediareplaymode = 0
        mediasigners = Nothing
        mediacerts = Nothing
        dewarppanel.Visible = False
        signbutton.Image = My.Resources.mon_signbase
        notebutton.Visible = False
        SProgressBar1.Value = SProgressBar1.Minimum
        timelabel.Text = ats.GetText(Name, 100)
        durationlabel.Text = ats.GetText(Name, 100)
        activepanel.Refresh()
    End Sub
    Private Sub setpasswordkeys(password As String)
        ' the keys of a password, as fATSExport derives its key; no password gives no keys
        If password = "" Then
            ' New Byte(-1) {} makes zero-length arrays, so the engine, viewers and audio player
            ' receive no key material.
            decryptkey128 = New Byte(-1) {}
            decryptkey192 = New Byte(-1) {}
            decryptkey256 = New Byte(-1) {}
        Else
            Dim key As Byte() = cHash.DoubleHashString("<ENCRYPTION_SALT>" + password)
            ' The 128 and 192 keys are the first 16 and 24 bytes of one digest. The 256 key is the
            ' whole digest.
            decryptkey128 = key.Take(16).ToArray()
            decryptkey192 = key.Take(24).ToArray()
            decryptkey256 = key
        End If
        currentkeys(0) = decryptkey128
        currentkeys(1) = decryptkey192
        currentkeys(2) = decryptkey256
        ' currentpassword lets a later openreplay with reason 2 skip the prompt.
        currentpassword = password
    End Sub
    Private Function getencryptionstatus() As Integer
        ' the status the marker of the first stored sample gives
        Using stream As New FileStream(mediafile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            ' The upper bound 27 gives a 28-byte buffer, matching the Read count.
            Dim header(27) As Byte
            stream.Seek(mediafileheader.mediaoffset, SeekOrigin.Begin)
            stream.Read(header, 0, 28)
            Dim sample As MediaSample = MediaSample.FromHeader(header, SAMPLEMEDIATYPE.Undefined, 0)
            ' If no sample can be parsed from the bytes, the status is 0, as for an unencrypted
            ' file.
            Return If(sample Is Nothing, 0, sample.encryptionstatus)
        End Using
    End Function
    Private Sub verifysignature()
        ' A signature offset of 0 means the file carries no signature.
        If mediafileheader.signatureoffset = 0 Then
            signbutton.Image = My.Resources.mon_signbase
            Return
        End If
        Try
            Dim cms As New SignedCms()
            cms.Decode(mediafileheader.signaturedata)
            ' the properties list the signers a signature holds, also one that no longer matches
            mediasigners = cms.SignerInfos
            mediacerts = cms.Certificates
            ' With True, only the signature itself is checked, not the certificate chain.
            cms.CheckSignature(True)
            ' hashed as ATSWriter.Sign hashes it; the engine's GetFileHash would close its replay stream
            Dim hash As Byte()
            Using source As New FileStream(mediafile, FileMode.Open, FileAccess.Read, FileShare.Read)
                ' The hash covers the bytes between the 16-byte start and the signature. For
                ' example, with signatureoffset 4096 the call gets 16 and 4080.
                hash = HashHelper.HashStream(source, Nothing, New Security.Cryptography.SHA1CryptoServiceProvider, 16, mediafileheader.signatureoffset - 16, Nothing)
            End Using
            ' The signed content must equal this hash. A mismatch is thrown so that it ends in the
            ' same handler as a decode or signature failure.
            If hash Is Nothing OrElse Not cms.ContentInfo.Content.SequenceEqual(hash) Then
                Throw New Security.Cryptography.CryptographicException()
            End If
            ' green for a certificate this computer trusts, orange for a valid signature only
            Try
                ' With False, the certificate chain is validated too. Only that decides between
                ' green and orange.
                cms.CheckSignature(False)
                signbutton.Image = My.Resources.mon_signgreen
            Catch ex As Exception
                signbutton.Image = My.Resources.mon_signorange
            End Try
        Catch ex As Exception
            videosignatureerror()
        End Try
    End Sub
    Private Function getnote() As String
        ' the note of the index row, else the one of the recording's .json
        Dim keypath As String = mediafile.Substring(Math.Min(mediafolder.Length, mediafile.Length))
        Dim row As EXPORTRow = exporttable.Select().FirstOrDefault(Function(r As EXPORTRow) r.keypath = keypath)
        If row IsNot Nothing Then
            Return row.note
        End If
        Dim updated As Boolean
        ' A separate indexer is created for this one lookup and closed right after, apart from the
        ' index thread's own.
        Dim notereader As New FileIndexer(ats.globaltimer, ats.gpumanager)
        Dim entry As GALVEFENFileIndex = notereader.CreateIndex(mediafolder, mediafile, updated)
        notereader.Close()
        ' Both a missing entry and a Nothing note give "".
        Return If(entry Is Nothing, "", If(entry.indexnote, ""))
    End Function

    ' folder index data
    Private Sub attachfolderdata()
        ' mediafolder is expected to end in a separator, as risetoindexedfolder builds it, so the
        ' index file sits inside the folder.
        exportdata = New atsasqlnet.SQLiteData(mediafolder + INDEXFILE)
        ' The schema script runs on every attach, before any query on FILEINDEX.
        exportdata.RunOnce(atsasqlnet.SQLiteData.INDEXSCHEMA)
        exporttable.Clear()
        exportkeystore.Clear()
        ' All keypaths are read out first, so this result set is finished before loadexportrow
        ' issues its own query for each one.
        Dim rows As atsasqlnet.SQLiteResultSet = exportdata.RunResult("SELECT keypath FROM FILEINDEX")
        Dim keypaths As New List(Of String)
        While rows.Read()
            keypaths.Add(CStr(rows(0)))
        End While
        For Each keypath As String In keypaths
            loadexportrow(keypath)
        Next
        ' The sync timer starts only once the table is filled and exportdata exists.
        indexsynctimer.Enabled = True
    End Sub
    Private Sub detachfolderdata()
        ' The timer is stopped before exportdata is closed, so a tick cannot use a closed store.
        indexsynctimer.Enabled = False
        If exportdata IsNot Nothing Then
            exportdata.Close()
            exportdata = Nothing
        End If
        exporttable.Clear()
        exportkeystore.Clear()
    End Sub
    Private Sub loadexportrow(keypath As String)
        ' (re)reads the index row of a recording into the list
        Dim rows As atsasqlnet.SQLiteResultSet = exportdata.RunResult("SELECT id, saved, time, file, name, server, camera, size, flags, note FROM FILEINDEX WHERE keypath = ?", keypath)
        If Not rows.Read() Then
            Return
        End If
        ' Any older row for the key is dropped first, so a reload replaces the row instead of
        ' duplicating it.
        removeexportrow(keypath)
        Dim row As EXPORTRow = exporttable.NewEXPORTRow()
        row.id = CInt(rows(0))
        row.keypath = keypath
        ' saved is stored as a UTC file time, while time is stored as plain ticks.
        row.saved = Date.FromFileTimeUtc(CLng(rows(1))).ToLocalTime()
        row.time = New Date(CLng(rows(2)))
        row.file = CStr(rows(3))
        row.name = CStr(rows(4))
        row.server = CStr(rows(5))
        row.camera = CStr(rows(6))
        ' Bytes become MiB rounded to two places: 1,500,000 bytes gives 1.43.
        row.size = Math.Round(CLng(rows(7)) / 1048576.0, 2)
        row.flags = CInt(rows(8))
        row.note = If(rows(9), "").ToString()
        exporttable.AddEXPORTRow(row)
        ' exportkeystore maps keypath to row id, which removeexportrow uses to find the rows to
        ' drop.
        exportkeystore(keypath) = row.id
    End Sub
    Private Sub removeexportrow(keypath As String)
        If Not exportkeystore.ContainsKey(keypath) Then
            Return
        End If
        Dim id As Integer = exportkeystore(keypath)
        For Each row As EXPORTRow In exporttable.Select("id = " & id)
            exporttable.RemoveEXPORTRow(row)
        Next
        exportkeystore.Remove(keypath)
    End Sub

    ' index thread: indexes new and changed recordings of the folder into the index file
    Private Sub attachindexthread()
        indexer = New FileIndexer(ats.globaltimer, ats.gpumanager)
        indexstophandle = New ManualResetEvent(False)
        ' As a background thread it does not keep the process alive.
        indexthread = New Thread(AddressOf indexthreadwork) With {.IsBackground = True}
        ' The folder is passed as state, so a later change of mediafolder does not affect a
        ' running pass.
        indexthread.Start(mediafolder)
    End Sub
    Private Sub detachindexthread()
        If indexthread Is Nothing Then
            Return
        End If
        ' The thread checks the stop handle before each file and in its five-second wait. Join
        ' therefore waits at most for the current indexing or database step to finish.
        indexstophandle.Set()
        indexthread.Join()
        indexthread = Nothing
        indexer.Close()
        indexer = Nothing
    End Sub
    Private Sub indexthreadwork(state As Object)
        Dim folder As String = CStr(state)
        Do
            Dim known As New Dictionary(Of String, Long)
            ' Every use of exportdata and the two queues, here and in indexsynctimer_Tick, is
            ' bracketed by WaitOne and Set on indexsynchandle.
            indexsynchandle.WaitOne()
            Dim rows As atsasqlnet.SQLiteResultSet = exportdata.RunResult("SELECT keypath, size FROM FILEINDEX")
            While rows.Read()
                known(CStr(rows(0))) = CLng(rows(1))
            End While
            indexsynchandle.Set()
            Dim files As String() = {}
            Try
                files = Directory.GetFiles(folder, "*.ats", SearchOption.AllDirectories)
            Catch ex As Exception
            End Try
            For Each file As String In files
                If indexstophandle.WaitOne(0) Then
                    Return
                End If
                ' keypath is made relative to the folder, matching the keys getnote and
                ' loadexportrow use.
                Dim keypath As String = file.Substring(folder.Length)
                Dim size As Long = New FileInfo(file).Length
                ' Only the size detects a change: a file of the same size is skipped. Removing it
                ' from known leaves, at the end, only keys whose files were not seen.
                If known.ContainsKey(keypath) AndAlso known(keypath) = size Then
                    known.Remove(keypath)
                    Continue For
                End If
                known.Remove(keypath)
                ' waits while the player rewrites a recording
                indexrunhandle.WaitOne()
                Dim updated As Boolean
                ' A file the indexer cannot index is skipped and written nowhere.
                Dim entry As GALVEFENFileIndex = indexer.CreateIndex(folder, file, updated)
                indexrunhandle.Set()
                If entry Is Nothing Then
                    Continue For
                End If
                indexsynchandle.WaitOne()
                exportdata.RunOnce("INSERT OR REPLACE INTO FILEINDEX (keypath, saved, time, file, name, server, camera, size, flags, note, preview) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                                   entry.indexkeypath, entry.indexsaved, entry.indextime, entry.indexfile, entry.indexname, entry.indexserver,
                                   entry.indexcameraview, entry.indexsize, entry.indexflags, entry.indexnote, entry.indexpreview)
                ' The thread only queues the key. The UI thread reads the row into exporttable on
                ' the next tick.
                indexaddqueue.Enqueue(entry.indexkeypath)
                indexsynchandle.Set()
            Next
            ' what is in the index and no longer in the folder goes
            indexsynchandle.WaitOne()
            For Each keypath As String In known.Keys
                indexremovequeue.Enqueue(keypath)
            Next
            indexsynchandle.Set()
        Loop Until indexstophandle.WaitOne(5000)
    End Sub
    Private Sub indexsynctimer_Tick(sender As Object, e As EventArgs) Handles indexsynctimer.Tick
        If exportdata Is Nothing Then
            Return
        End If
        indexsynchandle.WaitOne()
        ' Removals are applied before additions, each deleting the database row and the table row.
        While indexremovequeue.Count > 0
            Dim keypath As String = indexremovequeue.Dequeue()
            exportdata.RunOnce("DELETE FROM FILEINDEX WHERE keypath = ?", keypath)
            removeexportrow(keypath)
        End While
        While indexaddqueue.Count > 0
            loadexportrow(indexaddqueue.Dequeue())
        End While
        indexsynchandle.Set()
        ' the folder changed: reload the tree
        If Interlocked.Exchange(watchloadflag, 0) = 1 Then
            loadplaylist(mediafolder)
        End If
    End Sub

    ' watch thread: notes changes in the folder, through the change notification of Kernel32
    Private Sub attachwatchthread()
        ' The flag must be reset before the thread starts, or the loop would end at once.
        watchstopflag = 0
        watchthread = New Thread(AddressOf watchthreadwork) With {.IsBackground = True}
        watchthread.Start(mediafolder)
    End Sub
    Private Sub detachwatchthread()
        If watchthread Is Nothing Then
            Return
        End If
        ' The thread polls the flag every 500 ms, so Join waits up to about half a second.
        watchstopflag = 1
        watchthread.Join()
        watchthread = Nothing
    End Sub
    Private Sub watchthreadwork(state As Object)
        ' FILE_NOTIFY_CHANGE_FILE_NAME, DIR_NAME, SIZE and LAST_WRITE
        Dim handle As IntPtr = FindFirstChangeNotificationA(CStr(state), True, &H1 Or &H2 Or &H8 Or &H10)
        ' -1 is INVALID_HANDLE_VALUE, returned when the watch cannot be set up. The thread then
        ' ends without ever setting watchloadflag.
        If handle = New IntPtr(-1) Then
            Return
        End If
        While watchstopflag = 0
            ' 0 is WAIT_OBJECT_0, meaning a change was signalled. The 500 ms timeout lets the loop
            ' recheck the stop flag.
            If WaitForSingleObject(handle, 500) = 0 Then
                watchloadflag = 1
                ' FindNextChangeNotification rearms the handle for the next change.
                FindNextChangeNotification(handle)
            End If
        End While
        FindCloseChangeNotification(handle)
    End Sub

    Private Sub refreshindexpanel()
        ' the list views need the index, which the panel offers to build
        indexpanel.Visible = mediafolder <> "" AndAlso playviewmode > 0 AndAlso Not File.Exists(mediafolder + INDEXFILE)
        indexpanel.BringToFront()
    End Sub
    Private Function risetoindexedfolder(folder As String) As String
        ' the folder of the index, at most three levels up from the recording's folder
        Dim current As String = folder
        ' Four checks: the folder itself and up to three parents. For a\b\c\d\ they are d, c, b,
        ' then a. If none holds the index, the original folder is returned.
        For i As Integer = 0 To 3
            If File.Exists(current + INDEXFILE) Then
                Return current
            End If
            ' Once trimming leaves nothing, or GetParent gives Nothing, there is no parent and the
            ' search stops.
            Dim parent As DirectoryInfo = If(current.TrimEnd(Path.DirectorySeparatorChar) = "", Nothing, Directory.GetParent(current.TrimEnd(Path.DirectorySeparatorChar)))
            If parent Is Nothing Then
                Exit For
            End If
            ' A separator is appended so that current + INDEXFILE names a file inside the folder.
            current = parent.FullName.TrimEnd(Path.DirectorySeparatorChar) + Path.DirectorySeparatorChar
        Next
        Return folder
    End Function

    ' layout
    Private Sub resizelayout(x As Integer)
        ' Dragging left widens the side bar. With resizeside 300, resizestart 1000 and x 970, the
        ' requested width is 330.
        resizemainlayout(resizeside - (x - resizestart), False)
    End Sub
    Private Sub resizemainlayout(sidewidth As Integer, force As Boolean)
        ' margins as the designer lays them out (16 around, 8 on top, 64 for the bars below),
        ' inside the border and caption the skin draws
        Dim margin As Integer = CInt(16.0F * Skin.monitordpixfactor)
        Dim left As Integer = drawskinsideborder + margin
        Dim top As Integer = drawskintopborder + CInt(8.0F * Skin.monitordpiyfactor)
        Dim bottom As Integer = CInt(64.0F * Skin.monitordpiyfactor)
        ' In fullscreen the layout is left untouched.
        If fullscreenactive Then
            Return
        End If
        Dim width As Integer = ClientSize.Width - 2 * drawskinsideborder - 2 * margin
        If Not sidebarstatus Then
            sidewidth = 0
        ElseIf Not force Then
            ' Without force, the side width is at least the scaled side minimum and at most what
            ' leaves the scaled video minimum plus a margin. When the two conflict, the side
            ' minimum wins.
            sidewidth = Math.Max(CInt(SIDEMINIMUMWIDTH * Skin.monitordpixfactor),
                                 Math.Min(sidewidth, width - margin - CInt(VIDEOMINIMUMWIDTH * Skin.monitordpixfactor)))
        End If
        ' A hidden side bar gives the video all of the width, with no gap.
        Dim videowidth As Integer = width - If(sidewidth > 0, sidewidth + margin, 0)
        Dim videoheight As Integer = ClientSize.Height - top - drawskinbottomborder - bottom - margin
        ' Layout is suspended so the four SetBounds calls cause a single layout pass.
        SuspendLayout()
        videocorepanel.SetBounds(left, top, videowidth, videoheight)
        controlpanel.SetBounds(left, top + videoheight, videowidth, bottom)
        rightbackpanel.Visible = sidewidth > 0
        configpanel.Visible = sidewidth > 0
        If sidewidth > 0 Then
            rightbackpanel.SetBounds(left + videowidth + margin, top, sidewidth, videoheight)
            configpanel.SetBounds(left + videowidth + margin, top + videoheight, sidewidth, bottom)
        End If
        ResumeLayout()
        ' The drag strip is the margin gap right of the video panel, spanning both the video row
        ' and the control row.
        resizearea = New Rectangle(left + videowidth, top, margin, videoheight + bottom)
    End Sub

End Class
