' Replays a recorded stream of video and audio samples from disk, raising each sample as a byte
' buffer at the pace of a clock. A load call (LoadLocalFile for a media and index file pair, or
' LoadATSHeader followed by LoadATSFile for a single file) builds parallel per-sample axes of file
' offset, timestamp, size and subtype, and leaves the media stream open for reading. Play
' registers mediainvoker on a multimedia timer. Each tick derives the replay time from elapsed
' system time, speed and direction, then synchronizevideo and synchronizeaudio read and raise the
' samples that are due. An AutoResetEvent serializes access to the shared replay state, and a
' form-synchronized clock timer reports position.
Imports System.Threading

Public Class cFileReplayEngine

#Region "Declarations"

    ''' <summary>
    ''' Raised with the bytes read from the sample's header offset in the media stream, so the
    ''' buffer starts with the sample header; samplesize always equals the buffer length.
    ''' </summary>
    Public Event VideoSample(ByVal sampledata() As Byte, ByVal samplesize As Integer)
    Public Event AudioSample(ByVal sampledata() As Byte, ByVal samplesize As Integer)
    ''' <summary>
    ''' Raised on each clock timer tick with the replay and presentation times converted to local
    ''' Date values and progress scaled from 0 to 10000.
    ''' </summary>
    Public Event SyncClock(ByVal replaytime As Date, ByVal presentationtime As Date, ByVal progress As Integer)
    ''' <summary>
    ''' reason is -1 when reverse playback passes the first stamp and 1 when forward playback passes
    ''' the last stamp.
    ''' </summary>
    Public Event Paused(ByVal reason As Integer)
    ''' <summary>
    ''' Raised by both load routines as the share of index entries or samples processed grows, once
    ''' per new whole percent.
    ''' </summary>
    Public Event Progress(ByVal percent As Integer)
    ''' <summary>
    ''' Holds the name passed to the last load call; for LoadLocalFile that is the base name before
    ''' the extensions are appended.
    ''' </summary>
    Public rootfilename As String

    ''' <summary>
    ''' Appended to the base name in LoadLocalFile to form the media file and index file paths.
    ''' </summary>
    Private Const MEDIAEXTENSION As String = ".dat"
    Private Const INDEXEXTENSION As String = ".dax"
    ''' <summary>
    ''' Passed to the multimedia timer's SetMediaResolution in the constructor.
    ''' </summary>
    Private Const MEDIATIMERESOLUTION As Integer = 2
    Private Const MAXDWORD As Int64 = 4294967295
    ''' <summary>
    ''' Equals MAXDWORD times 10000, the span in timestamp ticks of one full wrap of the 32-bit
    ''' millisecond counter after it is scaled by 10000 in mediainvoker.
    ''' </summary>
    Private Const MAXDWORDSTAMP As Int64 = 42949672950000
    ''' <summary>
    ''' Clock timer interval in milliseconds between SyncClock notifications.
    ''' </summary>
    Private Const CLOCKSYNCINTERVAL As Integer = 30
    ''' <summary>
    ''' Timestamps are read by Date.FromFileTimeUtc as 100-nanosecond ticks, so this threshold is
    ''' 750,000,000 × 100 ns = 75 seconds.
    ''' </summary>
    Private Const AUTOSKIPVALUE As Int64 = 750000000

    ''' <summary>
    ''' Sentinel reported by SyncClock when no usable presentation time is available.
    ''' </summary>
    Private Const FAKEPRESENTATIONTIME As Date = #1/1/1900#

    Private autoskipproperty As Boolean

    Private mediafile As String
    Private indexfile As String
    Private mediastream As System.IO.FileStream
    Private indexstream As System.IO.FileStream
    Private mediasize As Int64
    ''' <summary>
    ''' Byte offset in the media stream of each kept video sample header; every video axis below is
    ''' indexed by the same video sample number.
    ''' </summary>
    Private videoprimaryindex() As Long
    Private audioprimaryindex() As Long
    ''' <summary>
    ''' Ordinal of the sample among all index entries (LoadLocalFile) or all samples walked in the
    ''' file (LoadATSFile), so video and audio can be related on one scale.
    ''' </summary>
    Private videosecondaryindex() As Integer
    Private audiosecondaryindex() As Integer
    ''' <summary>
    ''' Absolute timestamps of video samples; Array.BinarySearch on this axis assumes it is in
    ''' ascending order.
    ''' </summary>
    Private videotimeaxis1() As Long
    ''' <summary>
    ''' Relative timestamps; the code treats a negative value as a presentation time stored negated.
    ''' </summary>
    Private videotimeaxis2() As Long
    Private audiotimeaxis() As Long
    Private videosizeaxis() As Integer
    Private audiosizeaxis() As Integer
    ''' <summary>
    ''' Byte 2 of each 28-byte sample header, tested with IsKeyFrame and against the MPEG subtype
    ''' ranges.
    ''' </summary>
    Private videosubtypeaxis() As Byte
    Private audiosubtypeaxis() As Byte
    ''' <summary>
    ''' Number of valid entries in the video and audio axes after trimming; the replay indexes run
    ''' from -1 to this value.
    ''' </summary>
    Private videoindexsize As Integer
    Private audioindexsize As Integer
    Private replayaudio As Boolean
    ''' <summary>
    ''' Current position of the replay clock in timestamp ticks; Play does nothing while it is 0.
    ''' </summary>
    Private replaytimestamp As Int64
    Private replaypaused As Boolean
    ''' <summary>
    ''' 1 for forward and -1 for reverse; mediainvoker multiplies elapsed time by it.
    ''' </summary>
    Private replaydirection As Integer
    ''' <summary>
    ''' Speed ratio set by ChangeSpeed; mediainvoker scales elapsed system time by numerator /
    ''' denominator.
    ''' </summary>
    Private replayspeednumerator As Integer
    Private replayspeeddenominator As Integer
    ''' <summary>
    ''' Counts wraps of the millisecond counter since the last resetreferencetimes call.
    ''' </summary>
    Private replaytimeoverflow As Int64
    ''' <summary>
    ''' Set to 1 after an MPEG-1 or MPEG-2 I-frame is reached, which lets the following samples in
    ''' that codec's subtype range be delivered; reset to 0 on reverse moves or skipped samples.
    ''' </summary>
    Private replaympegstatus As Integer
    Private replaylastisamplesubtype As atscommon.VideoSubTypeEnum
    ''' <summary>
    ''' Set once a tick reaches an end of the stream so later ticks do nothing until Pause clears
    ''' it.
    ''' </summary>
    Private replaywaitingforpause As Boolean
    ''' <summary>
    ''' Replay timestamp and scaled system time captured together by resetreferencetimes;
    ''' mediainvoker measures elapsed time from this pair.
    ''' </summary>
    Private systemabsolutereference As Int64
    Private systemrelativereference As Int64
    ''' <summary>
    ''' Bounds of the replay clock: first and last video stamps, with the last extended to the final
    ''' audio stamp when that is later.
    ''' </summary>
    Private replayfirststamp As Int64
    Private replaylaststamp As Int64
    ''' <summary>
    ''' Presentation bounds as positive values, taken from the negated relative stamps of the first
    ''' and last video samples.
    ''' </summary>
    Private presentationfirststamp As Int64
    Private presentationlaststamp As Int64
    ''' <summary>
    ''' Raw relative stamp of the last video sample raised, read by the clock handler.
    ''' </summary>
    Private presentationtimestamp As Int64
    Private mediatimer As atscommon.cMediaTimer
    ''' <summary>
    ''' Context returned by RegisterMediaInvoker2 in Play and handed back to UnregisterMediaInvoker2
    ''' in Pause.
    ''' </summary>
    Private mediacontext As Integer
    Private clocktimer As Timers.Timer
    ''' <summary>
    ''' Starts signaled and is used as a lock: WaitOne takes it and Set releases it. It is not
    ''' reentrant, so internal helpers called while it is held must not wait on it.
    ''' </summary>
    Private replayhandle As New AutoResetEvent(True)
    ''' <summary>
    ''' Current video sample number; -1 means before the first sample and videoindexsize means past
    ''' the last.
    ''' </summary>
    Private videoreplayindex As Integer
    ''' <summary>
    ''' Video sample number last raised by loadvideosample; frame stepping compares it with
    ''' videoreplayindex.
    ''' </summary>
    Private videoloadindex As Integer
    Private audioreplayindex As Integer
    ''' <summary>
    ''' Sample count read from the ATS header by LoadATSHeader; LoadATSFile sizes its axes with it.
    ''' </summary>
    Private samplecount As Integer
    ''' <summary>
    ''' Byte offset of the trailing signature read by LoadATSHeader; 0 means the file has none.
    ''' GetFileHash and LoadATSFile depend on it.
    ''' </summary>
    Private signatureoffset As Long
    Private signaturesize As Integer
    Private userform As Form
    Private usermode As Integer

    ''' <summary>
    ''' Largest trailing signature accepted: 1,048,576 bytes (1 MiB).
    ''' </summary>
    Private Const MAXSIGNATURESIZE As Integer = 1048576
    ''' <summary>
    ''' ATS header layout: Int32 signature at 0, Int32 sample count at 4 and Int64 signature offset
    ''' at 8; sample data starts right after it.
    ''' </summary>
    Private Const ATSHEADERSIZE As Integer = 16
    ''' <summary>
    ''' Compared with the first four header bytes to select format versions 1, 2 and 3.
    ''' </summary>
    Private Const ATSSIGNATURE1 As Integer = 168430090
    Private Const ATSSIGNATURE2 As Integer = 185207306
    Private Const ATSSIGNATURE3 As Integer = 201984522

#End Region

#Region "Initialization"

    ''' <summary>
    ''' In mode 1, both timers are created here; other modes create no timers. The engine starts
    ''' paused.
    ''' </summary>
    Public Sub New(ByVal owner As Form, ByVal mode As Integer)

        userform = owner
        usermode = mode
        ' Only mode 1 can drive playback, because Play and Pause use the multimedia timer created
        ' here.
        If mode = 1 Then

            ' Create multimedia timer.
            mediatimer = New atscommon.cMediaTimer
            mediatimer.SetMediaResolution(MEDIATIMERESOLUTION)

            ' Configure clock timer.
            clocktimer = New Timers.Timer
            ' SynchronizingObject marshals each Elapsed call onto the owner form's thread, so
            ' SyncClock handlers can touch the UI.
            clocktimer.SynchronizingObject = userform
            clocktimer.Interval = CLOCKSYNCINTERVAL
            clocktimer.Enabled = False

            ' Register events handlers.
            AddHandler clocktimer.Elapsed, AddressOf clocktimerelapsedhandler

        End If

        ' Configure object.
        replaypaused = True

    End Sub

#End Region

#Region "Public Interfaces"

    ''' <summary>
    ''' When True, synchronizevideo re-seeks the clock if the next key sample is 75 seconds or more
    ''' away from it.
    ''' </summary>
    Public Property AutoSkip() As Boolean
        Get
            Return autoskipproperty
        End Get
        Set(ByVal value As Boolean)
            autoskipproperty = value
        End Set
    End Property

    ''' <summary>
    ''' Pauses first so no timer callback runs while the timers are closed and disposed.
    ''' </summary>
    Public Sub Close()

        ' Suspend play thread.
        Pause()

        ' Only mode 1 has the timers.
        If mediatimer IsNot Nothing Then
            ' Close multimedia timer.
            mediatimer.Close()

            ' Clear clock timer.
            RemoveHandler clocktimer.Elapsed, AddressOf clocktimerelapsedhandler
            ' The handler is removed before disposal so a late Elapsed call does not reach it.
            clocktimer.Enabled = False
            clocktimer.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Returns 0 on success and -1 on any failure, after closing both files. On success the media
    ''' stream stays open for sample reads and the index file is closed.
    ''' </summary>
    Public Function LoadLocalFile(ByVal filename As String, ByVal containsaudio As Boolean) As Integer

        ' Load local index files.
        Dim sampleheaderbuffer() As Byte
        Dim indexvalue As Int64
        Dim indexaxis() As Byte
        Dim totalsamples As Integer
        Dim percentage As Integer
        Dim lastpercentage As Integer
        Dim samplebytestransfered As Integer
        Dim audiosampleindex As Integer
        Dim videosampleindex As Integer
        Dim sampleheader As atscommon.cSample
        Dim offset As Int64

        ' Configure root objects.
        replayaudio = containsaudio
        rootfilename = filename

        ' Open faststart and media files.
        mediafile = filename & MEDIAEXTENSION
        indexfile = filename & INDEXEXTENSION
        ' Each failure path closes whatever was already opened before returning -1.
        If Not System.IO.File.Exists(mediafile) Then Return -1
        Try
            mediastream = New System.IO.FileStream(mediafile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Catch ex As Exception
            Return -1
        End Try
        If Not System.IO.File.Exists(indexfile) Then
            safefileclose(mediastream)
            Return -1
        End If
        Try
            indexstream = New System.IO.FileStream(indexfile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Catch ex As Exception
            safefileclose(mediastream)
            Return -1
        End Try
        Try

            ' Load media stats.
            offset = mediastream.Length

            ' Load index stats.
            indexvalue = indexstream.Length

        Catch ex As Exception

            ' Close files.
            safefileclose(mediastream)
            safefileclose(indexstream)
            Return -1

        End Try

        ' Verify format.
        If offset = 0 Or indexvalue = 0 Or (indexvalue Mod 8) > 0 Then

            ' Close files.
            safefileclose(mediastream)
            safefileclose(indexstream)
            Return -1

        End If

        ' Load index file.
        ReDim indexaxis(indexvalue - 1)
        Try
            ' The whole index is read in one call into a buffer sized to the file length.
            indexstream.Read(indexaxis, 0, indexvalue)
        Catch ex As Exception

            ' Close files.
            safefileclose(mediastream)
            safefileclose(indexstream)
            Return -1

        End Try

        ' Configure index axes.
        mediasize = offset
        ' For example, an 800-byte index gives 100 entries; the division is exact because the
        ' length was checked to be a multiple of 8.
        totalsamples = indexvalue / 8
        ' Axes are sized for the case where every entry is a video sample and are trimmed after
        ' the scan.
        ReDim videoprimaryindex(totalsamples - 1)
        ReDim videosecondaryindex(totalsamples - 1)
        ReDim videotimeaxis1(totalsamples - 1)
        ReDim videotimeaxis2(totalsamples - 1)
        ReDim videosizeaxis(totalsamples - 1)
        ReDim videosubtypeaxis(totalsamples - 1)
        If containsaudio Then
            ReDim audioprimaryindex(totalsamples - 1)
            ReDim audiosecondaryindex(totalsamples - 1)
            ReDim audiotimeaxis(totalsamples - 1)
            ReDim audiosizeaxis(totalsamples - 1)
        Else
            ' ReDim to -1 gives empty arrays whose UBound is -1, which later UBound checks rely
            ' on.
            ReDim audioprimaryindex(-1)
            ReDim audiosecondaryindex(-1)
            ReDim audiotimeaxis(-1)
            ReDim audiosizeaxis(-1)
        End If
        lastpercentage = -1
        ' Buffer for the fixed 28-byte sample header read at each indexed offset.
        ReDim sampleheaderbuffer(27)
        For index As Integer = 0 To (totalsamples - 1)

            ' Load sample value.
            indexvalue = BitConverter.ToInt64(indexaxis, index * 8)

            ' Check progress.
            percentage = CType((index / totalsamples) * 100, Integer)
            ' Progress is index / totalsamples; with 100 entries, entry 37 reports 37 percent, so
            ' 100 is never raised from this loop.
            If percentage > lastpercentage Then
                lastpercentage = percentage
                RaiseEvent Progress(lastpercentage)
            End If

            ' Check index value.
            If indexvalue >= mediasize Then Exit For

            ' Seek file.
            Try
                ' An offset at or past the media size ends the scan, dropping that entry and every
                ' later one.
                mediastream.Seek(indexvalue, IO.SeekOrigin.Begin)
                samplebytestransfered = mediastream.Read(sampleheaderbuffer, 0, 28)
            Catch ex As Exception
                samplebytestransfered = 0
            End Try
            ' A short or failed header read aborts the whole load, unlike an unparsable header,
            ' which only skips the entry.
            If samplebytestransfered < 28 Then

                ' Close files.
                safefileclose(mediastream)
                safefileclose(indexstream)
                Return -1

            End If

            ' Load sample header.
            sampleheader = atscommon.cSample.FromHeader(sampleheaderbuffer, False, 1)
            ' Entries whose header cannot be parsed, or whose size is negative or runs past the
            ' end of the media file, are skipped without failing the load.
            If sampleheader Is Nothing Then

                ' Ignore index entry.

            ElseIf sampleheader.specialdatasize < 0 OrElse sampleheader.specialdatasize > mediasize - indexvalue Then

                ' Ignore index entry.

            ElseIf sampleheader.mediatype = 0 Then

                ' Store video sample axis.
                videoprimaryindex(videosampleindex) = indexvalue
                ' Stores the index-file entry number, not the video sample number, so
                ' GetVideoIndex and GetAudioIndex work in index-file positions.
                videosecondaryindex(videosampleindex) = index
                videotimeaxis1(videosampleindex) = sampleheader.absolutetimestamp
                videotimeaxis2(videosampleindex) = sampleheader.relativetimestamp
                videosizeaxis(videosampleindex) = sampleheader.specialdatasize
                ' The subtype is taken directly from byte 2 of the raw header buffer.
                videosubtypeaxis(videosampleindex) = sampleheaderbuffer(2)
                videosampleindex = videosampleindex + 1

            ElseIf sampleheader.mediatype = 1 Then

                ' Audio entries are dropped when the caller said the recording has no audio.
                If containsaudio Then

                    ' Store audio sample axis.
                    audioprimaryindex(audiosampleindex) = indexvalue
                    audiosecondaryindex(audiosampleindex) = index
                    audiotimeaxis(audiosampleindex) = sampleheader.absolutetimestamp
                    audiosizeaxis(audiosampleindex) = sampleheader.specialdatasize
                    audiosampleindex = audiosampleindex + 1

                End If

            End If

        Next

        ' Store real index size.
        videoindexsize = videosampleindex
        ' A recording with no valid video sample is rejected, because the timing setup below reads
        ' the first and last video stamps.
        audioindexsize = audiosampleindex

        ' Verify index.
        If videoindexsize = 0 Then

            ' Close files.
            safefileclose(mediastream)
            safefileclose(indexstream)
            Return -1

        End If

        ' Resize index arrays.
        If videoindexsize < totalsamples Then

            ' Trim arrays.
            ReDim Preserve videoprimaryindex(videoindexsize - 1)
            ' ReDim Preserve shrinks each axis to the number of entries actually stored.
            ReDim Preserve videosecondaryindex(videoindexsize - 1)
            ReDim Preserve videotimeaxis1(videoindexsize - 1)
            ReDim Preserve videotimeaxis2(videoindexsize - 1)
            ReDim Preserve videosizeaxis(videoindexsize - 1)
            ReDim Preserve videosubtypeaxis(videoindexsize - 1)
            If containsaudio Then
                ReDim Preserve audioprimaryindex(audioindexsize - 1)
                ReDim Preserve audiosecondaryindex(audioindexsize - 1)
                ReDim Preserve audiotimeaxis(audioindexsize - 1)
                ReDim Preserve audiosizeaxis(audioindexsize - 1)
            End If

        End If

        ' Configure timing variables.
        replaytimestamp = videotimeaxis1(0)
        ' The clock is placed one tick before the first video stamp so that the first forward
        ' synchronizevideo finds sample 0 at or after it.
        replayfirststamp = videotimeaxis1(0)
        replaylaststamp = videotimeaxis1(UBound(videotimeaxis1))
        ' Relative stamps are negated here to give positive presentation bounds for the clock
        ' handler's clamping.
        presentationfirststamp = -videotimeaxis2(0)
        presentationlaststamp = -videotimeaxis2(UBound(videotimeaxis2))
        replaytimestamp -= 1
        ' The playable range ends at the last audio stamp when audio runs past the last video
        ' sample.
        If containsaudio AndAlso UBound(audiotimeaxis) > -1 AndAlso audiotimeaxis(UBound(audiotimeaxis)) > replaylaststamp Then replaylaststamp = audiotimeaxis(UBound(audiotimeaxis))

        ' Start clock timer.
        If usermode > 0 Then clocktimer.Enabled = True

        ' Reset video indexer.
        videoreplayindex = -1
        ' -1 means nothing has been replayed or loaded yet, and MPEG status restarts until an
        ' I-frame is seen.
        videoloadindex = -1
        audioreplayindex = -1
        replaympegstatus = 0

        ' Close files.
        safefileclose(indexstream)

        ' Return success;
        Return 0

    End Function

    ''' <summary>
    ''' Returns 0 with version and signaturedata filled in, or -1. It sets the samplecount and
    ''' signatureoffset fields, which GetFileHash and LoadATSFile use, so it must be called first.
    ''' The stream is closed on every path.
    ''' </summary>
    Public Function LoadATSHeader(ByVal filename As String, ByRef version As Integer, ByRef signaturedata() As Byte) As Integer

        ' Read ATS file header.
        Dim headerbuffer(ATSHEADERSIZE - 1) As Byte
        Dim bytestransfered As Integer
        Dim header As Integer
        Dim offset As Int64

        ' version is left unchanged on failure paths.
        If Not System.IO.File.Exists(filename) Then Return -1

        ' Open ATS file.
        Try
            mediastream = New System.IO.FileStream(filename, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Catch ex As Exception
            Return -1
        End Try

        ' Get file length.
        Try
            offset = mediastream.Length
        Catch ex As Exception
            offset = 0
        End Try
        ' A file shorter than the 16-byte header cannot be an ATS file.
        If offset < ATSHEADERSIZE Then

            ' Close ATS stream.
            safefileclose(mediastream)
            Return -1

        End If

        ' Read file header.
        Try
            bytestransfered = mediastream.Read(headerbuffer, 0, ATSHEADERSIZE)
        Catch ex As Exception
            bytestransfered = 0
        End Try
        If bytestransfered < ATSHEADERSIZE Then

            ' Close ATS stream.
            safefileclose(mediastream)
            Return -1

        End If
        ' An unrecognized signature rejects the file; a match sets version.
        header = BitConverter.ToInt32(headerbuffer, 0)
        Select Case header
            Case ATSSIGNATURE1
                version = 1
            Case ATSSIGNATURE2
                version = 2
            Case ATSSIGNATURE3
                version = 3
            Case Else

                ' Close ATS stream.
                safefileclose(mediastream)
                Return -1

        End Select

        ' Load index values.
        samplecount = BitConverter.ToInt32(headerbuffer, 4)
        ' Next, the count must be positive and no more than (length - 16) \ 28, because every
        ' sample carries a 28-byte header; for a 1,016-byte file that allows at most 35 samples.
        ' The signature offset must lie inside the file.
        signatureoffset = BitConverter.ToInt64(headerbuffer, 8)

        ' Verify index values.
        If samplecount <= 0 Or samplecount > (offset - ATSHEADERSIZE) \ 28 Or signatureoffset < 0 Or signatureoffset >= offset Then

            ' Close ATS stream.
            safefileclose(mediastream)
            Return -1

        End If

        ' Check signature.
        If signatureoffset > 0 Then

            ' Load signature.
            If (offset - signatureoffset) > MAXSIGNATURESIZE Then

                ' Close ATS stream.
                safefileclose(mediastream)
                Return -1

            End If
            ' The signature runs from its offset to the end of the file; for example, an offset of
            ' 9,000 in a 10,000-byte file gives 1,000 bytes.
            signaturesize = offset - signatureoffset
            ReDim signaturedata(signaturesize - 1)
            Try
                mediastream.Seek(signatureoffset, IO.SeekOrigin.Begin)
                ' The bytes read are returned to the caller through the ByRef signaturedata
                ' argument.
                mediastream.Read(signaturedata, 0, signaturesize)
            Catch ex As Exception

                ' Close ATS stream.
                safefileclose(mediastream)
                Return -1

            End Try

        Else

            ' Clear signature.
            signaturedata = Nothing

        End If

        ' Close ATS stream.
        safefileclose(mediastream)

        ' Return success.
        Return 0

    End Function

    ''' <summary>
    ''' Hashes the bytes between the 16-byte header and signatureoffset with SHA-1, so it relies on
    ''' signatureoffset from a previous LoadATSHeader call. Returns Nothing when the file is missing
    ''' or cannot be opened.
    ''' </summary>
    Public Function GetFileHash(ByVal fullpath As String) As Byte()

        ' Calculate file hash.
        Dim hashstream As System.IO.Stream = Nothing
        Dim hash() As Byte
        If Not System.IO.File.Exists(fullpath) Then Return Nothing

        ' Open ATS file.
        Try
            mediastream = New System.IO.FileStream(fullpath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Catch ex As Exception
            Return Nothing
        End Try

        ' Calculate hash.
        hash = atscommon.cHash.HashStream(mediastream, New System.Security.Cryptography.SHA1CryptoServiceProvider, ATSHEADERSIZE, signatureoffset - ATSHEADERSIZE, hashstream)
        safestreamclose(hashstream)

        ' Close ATS stream.
        safefileclose(mediastream)

        ' Return hash.
        Return hash

    End Function

    ''' <summary>
    ''' Walks the samples one after another from the end of the header. Returns 0 on success, -2
    ''' when the first encrypted sample fails to decrypt with key, and -1 otherwise. Expects
    ''' samplecount and signatureoffset from LoadATSHeader. The media stream stays open on success.
    ''' </summary>
    Public Function LoadATSFile(ByVal filename As String, ByVal key() As Byte) As Integer

        ' Load ATS file.
        Dim decipherresult As Boolean
        Dim audiosamplecount As Integer
        Dim videosamplecount As Integer
        Dim processedsamples As Integer
        Dim samplebuffer() As Byte
        Dim crypthelper As atscommon.cCrypt
        Dim sampleheaderbuffer() As Byte
        Dim percentage As Integer
        Dim bytestransfered As Integer
        Dim lastpercentage As Integer
        Dim sampleheader As atscommon.cSample
        Dim mediasize As Int64
        Dim sampleoffset As Int64

        ' Configure root objects.
        replayaudio = True
        rootfilename = filename

        ' Open ATS file.
        mediafile = filename
        If Not System.IO.File.Exists(mediafile) Then Return -1
        Try
            mediastream = New System.IO.FileStream(mediafile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Catch ex As Exception
            Return -1
        End Try

        ' Load file size.
        Try
            mediasize = mediastream.Length
        Catch ex As Exception
            mediasize = 0
        End Try
        ' A file holding only a header has no samples to index.
        If mediasize <= ATSHEADERSIZE Then

            ' Close ATS stream.
            safefileclose(mediastream)
            Return -1

        End If

        ' Setup arrays.
        ReDim videoprimaryindex(samplecount - 1)
        ' All axes are sized to the header's sample count; video and audio both get the full
        ' count, and both are trimmed after the walk.
        ReDim videosecondaryindex(samplecount - 1)
        ReDim videotimeaxis1(samplecount - 1)
        ReDim videotimeaxis2(samplecount - 1)
        ReDim videosizeaxis(samplecount - 1)
        ReDim videosubtypeaxis(samplecount - 1)
        ReDim audioprimaryindex(samplecount - 1)
        ReDim audiosecondaryindex(samplecount - 1)
        ReDim audiotimeaxis(samplecount - 1)
        ReDim audiosizeaxis(samplecount - 1)

        ' Load samples index.
        lastpercentage = -1
        ReDim sampleheaderbuffer(27)
        Try
            ' Sample data starts right after the 16-byte header.
            mediastream.Seek(ATSHEADERSIZE, IO.SeekOrigin.Begin)
        Catch ex As Exception

            ' Close ATS stream.
            safefileclose(mediastream)
            Return -1

        End Try
        Do While True

            ' Trace progress.
            percentage = CType((processedsamples / samplecount) * 100, Integer)
            ' Same percent scheme as LoadLocalFile, based on samples processed out of samplecount.
            If percentage > lastpercentage Then
                lastpercentage = percentage
                RaiseEvent Progress(lastpercentage)
            End If

            ' Get sample position.
            Try
                ' The sample's start position is recorded before its header is read; it becomes
                ' the primary index entry and the base for the next seek.
                sampleoffset = mediastream.Position
                bytestransfered = mediastream.Read(sampleheaderbuffer, 0, 28)
            Catch ex As Exception
                bytestransfered = 0
            End Try
            If bytestransfered < 28 Then Exit Do

            ' Get sample header.
            sampleheader = atscommon.cSample.FromHeader(sampleheaderbuffer, False, 1)
            If sampleheader Is Nothing Then Exit Do
            ' specialdatasize is the full on-disk length of the sample, header included, so it
            ' must be at least 28 and must fit in the rest of the file. A bad value ends the walk
            ' but keeps the samples found so far.
            If sampleheader.specialdatasize < 28 OrElse sampleheader.specialdatasize > mediasize - sampleoffset Then Exit Do

            ' Only the first sample is checked against the key. The decrypted bytes are not kept;
            ' only whether decryption succeeded matters.
            If Not decipherresult Then

                ' Decipher file.
                If UBound(key) > -1 Then

                    ' Transform sample header.
                    sampleheader = atscommon.cSample.FromHeader(sampleheaderbuffer, True, 1)

                    ' Trace position again.
                    Try
                        ' The payload is read into the header object's sample buffer after the
                        ' first 28 bytes, completing the sample in memory.
                        bytestransfered = mediastream.Read(sampleheader.samplebuffer, 28, sampleheader.specialdatasize - 28)
                    Catch ex As Exception
                        bytestransfered = 0
                    End Try
                    If bytestransfered < sampleheader.specialdatasize - 28 Then

                        ' Close ATS stream.
                        safefileclose(mediastream)
                        Return -1

                    End If

                    ' Check encryption status.
                    If sampleheader.isencrypted Then

                        ' Try to decrypt sample payload.
                        crypthelper = New atscommon.cCrypt(key)
                        ' DecryptSampleData returning Nothing is treated as a wrong key.
                        samplebuffer = crypthelper.DecryptSampleData(sampleheader.samplebuffer, sampleheader.specialdatasize, sampleheader.size)
                        If samplebuffer Is Nothing Then

                            ' Close ATS stream.
                            safefileclose(mediastream)
                            ' -2 lets the caller tell a key failure apart from a malformed file.
                            Return -2

                        End If

                    End If

                End If

                ' Make sure decipher operation is done once.
                decipherresult = True

            End If

            ' Store axes values.
            If sampleheader.mediatype = 0 Then
                ' Samples of media type 0 are video and type 1 is audio; any other type is counted
                ' in processedsamples but not indexed.
                videoprimaryindex(videosamplecount) = sampleoffset
                videosecondaryindex(videosamplecount) = processedsamples
                videotimeaxis1(videosamplecount) = sampleheader.absolutetimestamp
                videotimeaxis2(videosamplecount) = sampleheader.relativetimestamp
                videosizeaxis(videosamplecount) = sampleheader.specialdatasize
                videosubtypeaxis(videosamplecount) = sampleheaderbuffer(2)
                videosamplecount += 1
            ElseIf sampleheader.mediatype = 1 Then
                audioprimaryindex(audiosamplecount) = sampleoffset
                audiosecondaryindex(audiosamplecount) = processedsamples
                audiotimeaxis(audiosamplecount) = sampleheader.absolutetimestamp
                audiosizeaxis(audiosamplecount) = sampleheader.specialdatasize
                audiosamplecount += 1
            End If

            ' Check sample count.
            processedsamples += 1
            ' The walk stops after samplecount samples even if more data follows.
            If processedsamples = samplecount Then Exit Do

            ' Seek to next sample position.
            sampleoffset += sampleheader.specialdatasize
            ' With a signature present, sample data must end before it; otherwise it ends at the
            ' end of the file.
            If signatureoffset > 0 Then
                If sampleoffset >= signatureoffset Then Exit Do
            ElseIf sampleoffset >= mediasize Then
                Exit Do
            End If
            Try
                ' Seeking by specialdatasize from the recorded start skips the payload without
                ' reading it.
                mediastream.Seek(sampleoffset, IO.SeekOrigin.Begin)
            Catch ex As Exception
                Exit Do
            End Try

        Loop

        ' Store real index size.
        videoindexsize = videosamplecount
        ' As in LoadLocalFile, a file without any video sample is rejected.
        audioindexsize = audiosamplecount

        ' Verify index.
        If videoindexsize = 0 Then

            ' Close ATS stream.
            safefileclose(mediastream)
            Return -1

        End If

        ' Resize index arrays.
        If videoindexsize < samplecount Then

            ' Trim arrays.
            ReDim Preserve videoprimaryindex(videoindexsize - 1)
            ReDim Preserve videosecondaryindex(videoindexsize - 1)
            ReDim Preserve videotimeaxis1(videoindexsize - 1)
            ReDim Preserve videotimeaxis2(videoindexsize - 1)
            ReDim Preserve videosizeaxis(videoindexsize - 1)
            ReDim Preserve videosubtypeaxis(videoindexsize - 1)
            ReDim Preserve audioprimaryindex(audioindexsize - 1)
            ReDim Preserve audiosecondaryindex(audioindexsize - 1)
            ReDim Preserve audiotimeaxis(audioindexsize - 1)
            ReDim Preserve audiosizeaxis(audioindexsize - 1)

        Else

            ' Trim audio arrays.
            ReDim audioprimaryindex(-1)
            ' When no sample was skipped as audio, every processed sample was video, so the audio
            ' axes are emptied and audio replay is turned off.
            ReDim audiosecondaryindex(-1)
            ReDim audiotimeaxis(-1)
            ReDim audiosizeaxis(-1)
            replayaudio = False

        End If

        ' Configure timing variables.
        replaytimestamp = videotimeaxis1(0)
        ' Same timing setup as LoadLocalFile: one tick before the first video stamp, with the last
        ' stamp extended by audio.
        replayfirststamp = videotimeaxis1(0)
        replaylaststamp = videotimeaxis1(UBound(videotimeaxis1))
        presentationfirststamp = -videotimeaxis2(0)
        presentationlaststamp = -videotimeaxis2(UBound(videotimeaxis2))
        replaytimestamp -= 1
        ' The UBound check skips the audio extension when the audio axes are empty.
        If UBound(audiotimeaxis) > -1 AndAlso audiotimeaxis(UBound(audiotimeaxis)) > replaylaststamp Then replaylaststamp = audiotimeaxis(UBound(audiotimeaxis))

        ' Start clock timer.
        If usermode > 0 Then clocktimer.Enabled = True

        ' Reset video indexer.
        videoreplayindex = -1
        videoloadindex = -1
        audioreplayindex = -1
        replaympegstatus = 0

        ' Return success.
        Return 0

    End Function

    ''' <summary>
    ''' direction is 1 or -1. Playing forward from past the end rewinds to the start, and playing
    ''' backward from before the start jumps to the end. The current sample is shown right away and
    ''' the timer is registered only when moving out of the paused state.
    ''' </summary>
    Public Sub Play(ByVal direction As Integer)

        ' Resync time variables.
        replayhandle.WaitOne()
        ' A zero replay time means no file has been loaded.
        If replaytimestamp = 0 Then
            replayhandle.Set()
            Return
        End If
        ' Setting the replay index to -1 makes synchronizevideo restart its forward scan at sample
        ' 0.
        If replaytimestamp > replaylaststamp And direction = 1 Then

            ' Rewind index.
            videoreplayindex = -1
            audioreplayindex = -1
            replaytimestamp = replayfirststamp

        End If
        ' videoindexsize marks the position past the last sample, which reverse synchronizevideo
        ' steps back from.
        If replaytimestamp < replayfirststamp And direction = -1 Then

            ' Sync index.
            videoreplayindex = videoindexsize
            audioreplayindex = audioindexsize
            replaytimestamp = replaylaststamp

        End If
        replaydirection = direction
        ' The time references are reset so the new direction applies from the current position
        ' onward.
        resetreferencetimes()
        synchronizevideo(replaytimestamp)
        replayhandle.Set()

        ' Start timer if requested.
        If replaypaused Then
            replaypaused = False
            ' Registration happens after the handle is released, since mediainvoker takes the same
            ' handle on each tick.
            mediacontext = mediatimer.RegisterMediaInvoker2(Nothing, AddressOf mediainvoker, Nothing, True)
        End If

    End Sub

    ''' <summary>
    ''' For example, 1/2 plays at half speed: one second of system time advances the replay clock by
    ''' 5,000,000 ticks. References are reset under the lock so the new rate applies only from now,
    ''' not to time already elapsed.
    ''' </summary>
    Public Sub ChangeSpeed(ByVal numerator As Integer, ByVal denominator As Integer)

        ' Switch speed.
        replayhandle.WaitOne()
        replayspeednumerator = numerator
        replayspeeddenominator = denominator
        resetreferencetimes()
        replayhandle.Set()

    End Sub

    ''' <summary>
    ''' Does nothing when already paused. Otherwise it sets the flags under the lock and clears
    ''' replaywaitingforpause so a later Play can run again.
    ''' </summary>
    Public Sub Pause()

        ' Stop timer if requested.
        replayhandle.WaitOne()
        If replaypaused Then
            replayhandle.Set()
            Return
        End If
        replaypaused = True
        replaywaitingforpause = False
        replayhandle.Set()
        ' Unregistering is done after the handle is released.
        mediatimer.UnregisterMediaInvoker2(mediacontext)

    End Sub

    ''' <summary>
    ''' Pauses and stops the clock only in mode 1, then closes the media stream so a new load can
    ''' open it.
    ''' </summary>
    Public Sub Reset()

        ' Reset component state.
        If usermode = 1 Then

            ' Pause any play operation.
            Pause()

            ' Disable clock.
            clocktimer.Enabled = False

        End If

        ' Free up resources.
        If mediastream IsNot Nothing Then
            safefileclose(mediastream)
            mediastream = Nothing
        End If

    End Sub

    ''' <summary>
    ''' progress is a fraction of the playable range. With first = 1,000,000, last = 3,000,000 and
    ''' progress 0.25, the target is 1,500,000. The target is clamped to the range before seekcore
    ''' moves to the next key frame.
    ''' </summary>
    Public Sub SeekProgress(ByVal progress As Double)

        ' Check status.
        Dim newtimestamp As Int64
        replayhandle.WaitOne()

        ' Seek value.
        newtimestamp = ((replaylaststamp - replayfirststamp) * progress) + replayfirststamp
        ' Clamping keeps values outside 0 to 1 inside the range.
        If newtimestamp > replaylaststamp Then newtimestamp = replaylaststamp
        If newtimestamp < replayfirststamp Then newtimestamp = replayfirststamp

        ' Notify seek event.
        seekcore(newtimestamp)
        replayhandle.Set()

    End Sub

    ''' <summary>
    ''' An offset of exactly plus or minus 1 means stepping one frame, allowed only while paused;
    ''' any other value is a time offset in ticks, clamped to the playable range.
    ''' </summary>
    Public Sub SeekRelative(ByVal timestampoffset As Long)

        ' Seek relative time.
        Dim newtimestamp As Int64
        replayhandle.WaitOne()
        ' Frame stepping while playing is ignored, since the timer would move the position right
        ' back.
        If Math.Abs(timestampoffset) = 1 Then

            ' Check replay pause status.
            If replaypaused = False Then
                replayhandle.Set()
                Return
            End If

            ' Notify internal seek event.
            If timestampoffset < 0 Then
                seekcore(False)
            Else
                seekcore(True)
            End If

        Else

            ' Seek value.
            newtimestamp = replaytimestamp + timestampoffset
            ' For example, an offset of 50,000,000 (5 seconds) from 2,000,000,000 lands at
            ' 2,050,000,000 unless that passes the last stamp.
            If newtimestamp > replaylaststamp Then newtimestamp = replaylaststamp
            If newtimestamp < replayfirststamp Then newtimestamp = replayfirststamp

            ' Notify seek event.
            seekcore(newtimestamp)

        End If
        replayhandle.Set()

    End Sub

    ''' <summary>
    ''' Returns the media-stream byte offset of a video sample by video sample number, or -1 past
    ''' the end.
    ''' </summary>
    Public Function GetVideoPosition(ByVal index As Integer) As Int64

        ' Get video stream offset.
        If index > UBound(videoprimaryindex) Then Return -1
        Return videoprimaryindex(index)

    End Function

    Public Function GetAudioPosition(ByVal index As Integer) As Int64

        ' Get audio stream offset.
        If index > UBound(audioprimaryindex) Then Return -1
        Return audioprimaryindex(index)

    End Function

    ''' <summary>
    ''' Maps a fraction of the playable range to the nearest video sample at or before that time and
    ''' returns its ordinal (secondaryindex), not its video sample number. With forcefullsync, it
    ''' steps back to the previous key frame and returns -1 if none exists.
    ''' </summary>
    Public Function GetVideoIndex(ByVal progress As Double, ByVal forcefullsync As Boolean) As Integer

        ' Find nearest sample.
        Dim returnindex As Integer
        Dim synctimestamp As Int64
        Dim fullsync As Boolean
        Dim subtype As atscommon.VideoSubTypeEnum

        ' Calculate replay time.
        Select Case progress
            ' Exact 0 and 1 use the stored bounds directly instead of computing them.
            Case 0
                synctimestamp = replayfirststamp
            Case 1
                synctimestamp = replaylaststamp
            Case Else
                synctimestamp = ((replaylaststamp - replayfirststamp) * progress) + replayfirststamp
        End Select
        If synctimestamp > replaylaststamp Then synctimestamp = replaylaststamp
        If synctimestamp < replayfirststamp Then synctimestamp = replayfirststamp

        ' Locate nearest timestamp.
        returnindex = Array.BinarySearch(videotimeaxis1, synctimestamp)
        ' BinarySearch returns the bitwise complement of the insertion point on a miss;
        ' subtracting one picks the sample just before. For axis [10, 20, 30] and target 25, the
        ' result is Not 2; Not gives 2, minus one gives 1, the sample at 20.
        If returnindex < 0 Then returnindex = (Not returnindex) - 1
        If returnindex < 0 Then returnindex = 0
        If returnindex >= videoindexsize Then returnindex = videoindexsize - 1

        ' Locate nearest keyframe if requested.
        fullsync = True
        If forcefullsync Then

            ' Make sure current sample is a key frame.
            ' This guarantee fullsync status.
            subtype = videosubtypeaxis(returnindex)
            ' Without forcefullsync, fullsync stays True and the nearest sample is returned even
            ' if it is not a key frame.
            If Not atscommon.cCommon.IsKeyFrame(subtype) Then

                ' Look for previous keyframe.
                fullsync = False
                Do While returnindex > 0
                    returnindex -= 1
                    subtype = videosubtypeaxis(returnindex)
                    If atscommon.cCommon.IsKeyFrame(subtype) Then
                        fullsync = True
                        Exit Do
                    End If
                Loop

            Else

                ' Current sample is a key frame.
                fullsync = True

            End If

        End If

        ' Return result.
        If fullsync Then
            ' Returning the ordinal lets the caller relate it to audio entries through
            ' GetAudioIndex.
            Return videosecondaryindex(returnindex)
        Else
            Return -1
        End If

    End Function

    ''' <summary>
    ''' Returns the ordinal of the first audio entry whose ordinal is greater than videoindex, or -1
    ''' when there is none. It scans linearly and relies on ordinals rising along the axis.
    ''' </summary>
    Public Function GetAudioIndex(ByVal videoindex As Integer) As Integer

        ' Get related audio sample.
        Dim returnindex As Integer = -1
        For index As Integer = 0 To UBound(audiosecondaryindex)

            ' Get whenever to use current sample.
            If audiosecondaryindex(index) > videoindex Then Return audiosecondaryindex(index)

        Next
        Return returnindex

    End Function

    ''' <summary>
    ''' Compares the last video ordinal with the last audio ordinal, using 0 for an empty axis, to
    ''' give the highest ordinal present.
    ''' </summary>
    Public Function GetLastIndex() As Integer

        ' Select higher index.
        Dim video As Integer
        Dim audio As Integer
        If UBound(videosecondaryindex) > -1 Then video = videosecondaryindex(UBound(videosecondaryindex))
        If UBound(audiosecondaryindex) > -1 Then audio = audiosecondaryindex(UBound(audiosecondaryindex))
        Return atscommon.mCommon.mIfI(video >= audio, video, audio)

    End Function

    ''' <summary>
    ''' Returns the value stored by LoadATSHeader; 0 means no signature.
    ''' </summary>
    Public Function GetSignatureOffset() As Long

        ' Return siganture offset.
        Return signatureoffset

    End Function

#End Region

#Region "Internal Functions"

    ''' <summary>
    ''' Close errors are swallowed so cleanup on error paths never throws.
    ''' </summary>
    Private Sub safefileclose(ByVal filestream As IO.FileStream)

        ' Try to close file.
        Try
            filestream.Close()
        Catch ex As Exception
            ' Do nothing
        End Try

    End Sub

    ''' <summary>
    ''' Seeks to a time: finds the video sample at or before it, moves forward to the next key
    ''' frame, and positions audio at or before the same time. The sample is raised only when a key
    ''' frame was found. The caller must already hold replayhandle.
    ''' </summary>
    Private Sub seekcore(ByVal timestamp As Long)

        ' Set new replay time.
        Dim index As Integer
        Dim subtype As atscommon.VideoSubTypeEnum
        Dim fullsync As Boolean

        ' Locate nearest timestamp.
        index = Array.BinarySearch(videotimeaxis1, timestamp)
        ' Same complement-minus-one rule as GetVideoIndex, clamped to the valid range.
        If index < 0 Then index = (Not index) - 1
        If index < 0 Then index = 0
        If index >= videoindexsize Then index = videoindexsize - 1

        ' Locate nearest keyframe.
        subtype = videosubtypeaxis(index)
        ' Unlike GetVideoIndex, this searches forward, so a seek never shows a frame earlier than
        ' the requested time.
        If Not atscommon.cCommon.IsKeyFrame(subtype) Then

            ' Look for next keyframe.
            fullsync = False
            ' When no key frame follows, the index ends on the last sample, fullsync stays False
            ' and nothing is raised.
            Do While index < (videoindexsize - 1)
                index += 1
                subtype = videosubtypeaxis(index)
                If atscommon.cCommon.IsKeyFrame(subtype) Then
                    fullsync = True
                    Exit Do
                End If
            Loop

        Else

            ' Already at a keyframe.
            fullsync = True

        End If

        ' Switch to video index key.
        videoreplayindex = index

        ' Locate nearest timestamp.
        If replayaudio Then

            ' Find audio timestamp.
            index = Array.BinarySearch(audiotimeaxis, timestamp)
            ' Audio is placed at the last packet at or before the target, so forward sync resumes
            ' from there.
            If index < 0 Then index = (Not index) - 1
            If index < 0 Then index = 0
            If index >= audioindexsize Then index = audioindexsize - 1

            ' Switch to audio index key.
            audioreplayindex = index

        End If

        ' Save timestamp.
        replaytimestamp = timestamp
        ' The clock restarts from the requested time rather than from the key frame's stamp; only
        ' the displayed sample is the key frame.
        resetreferencetimes()

        ' Seek append is file is already loaded.
        If fullsync Then loadvideosample()

    End Sub

    ''' <summary>
    ''' Steps one displayable frame forward or backward from videoreplayindex and raises it. Going
    ''' forward it stops at the next key frame or, after an MPEG I-frame, at the next sample in that
    ''' codec's dependent range. Going backward it stops only at key frames. The caller holds
    ''' replayhandle.
    ''' </summary>
    Private Sub seekcore(ByVal framestep As Boolean)

        ' Seek relative sample count.
        Dim index As Integer = videoreplayindex
        Dim subtype As atscommon.VideoSubTypeEnum
        If framestep Then
            ' If the shown sample is itself an MPEG I-frame, MPEG status is set here so the very
            ' next dependent sample can be stepped to.
            If replaympegstatus = 0 Then

                ' Setup reference key frame.
                If videoloadindex > -1 And index = videoloadindex Then

                    ' Setup MPEG status.
                    subtype = videosubtypeaxis(videoloadindex)
                    If atscommon.cCommon.IsKeyFrame(subtype) Then
                        replaylastisamplesubtype = subtype
                        ' Only MPEG-1 and MPEG-2 I-frames set the status; other key frame types
                        ' leave it as it was.
                        If subtype = atscommon.VideoSubTypeEnum.eMPEG1IFrame Or subtype = atscommon.VideoSubTypeEnum.eMPEG2IFrame Then replaympegstatus = 1
                    End If

                End If

            End If


            ' Find next sample.
            Do While True

                ' Check final index value.
                If index >= (videoindexsize - 1) Then

                    ' Set final index value.
                    ' At the moment soon force a full sync on MPEG media
                    ' not containing a I-Frame.
                    videoreplayindex = index
                    Return

                End If

                ' Move index.
                index += 1
                ' At the last sample, the index is stored and the method returns without raising
                ' anything.
                subtype = videosubtypeaxis(index)
                If atscommon.cCommon.IsKeyFrame(subtype) Then

                    ' Setup MPEG status.
                    replaylastisamplesubtype = subtype
                    ' Any key frame ends the step, and an MPEG I-frame also sets the status for
                    ' later steps.
                    If subtype = atscommon.VideoSubTypeEnum.eMPEG1IFrame Or subtype = atscommon.VideoSubTypeEnum.eMPEG2IFrame Then replaympegstatus = 1
                    Exit Do

                Else

                    ' Manage MPEG subtype.
                    If replaympegstatus = 1 Then

                        ' Wait until a first entire GOB sample is loaded.
                        If (subtype > atscommon.VideoSubTypeEnum.eMPEG1IFrame And subtype <= atscommon.VideoSubTypeEnum.eMPEG1ICodeMax And replaylastisamplesubtype = atscommon.VideoSubTypeEnum.eMPEG1IFrame) _
                        Or (subtype > atscommon.VideoSubTypeEnum.eMPEG2IFrame And subtype <= atscommon.VideoSubTypeEnum.eMPEG2ICodeMax And replaylastisamplesubtype = atscommon.VideoSubTypeEnum.eMPEG2IFrame) Then Exit Do

                    End If

                End If

            Loop

        Else

            ' Find previous sample.
            replaympegstatus = 0
            ' Backward steps land on key frames only, so the MPEG status is cleared.
            Do While True

                ' Check final index value.
                If index <= 0 Then

                    ' Set final index value.
                    videoreplayindex = index
                    Return

                End If

                ' Move index.
                index -= 1
                subtype = videosubtypeaxis(index)
                If atscommon.cCommon.IsKeyFrame(subtype) Then Exit Do

            Loop

        End If

        ' Switch to video index key.
        videoreplayindex = index
        ' The clock moves to the stamp of the sample stepped to, so a later Play resumes from the
        ' shown frame.
        replaytimestamp = videotimeaxis1(videoreplayindex)

        ' Load seeked sample.
        loadvideosample()

    End Sub

    ''' <summary>
    ''' Timer callback. It does nothing when paused or waiting to pause. Otherwise it derives the
    ''' replay time, raises the due video and audio samples, and signals Paused once an end is
    ''' crossed in the current direction.
    ''' </summary>
    Private Sub mediainvoker()

        ' Check execution status.
        replayhandle.WaitOne()
        ' replaywaitingforpause blocks further ticks between reaching an end and the consumer
        ' calling Pause.
        If replaypaused = True Or replaywaitingforpause = True Then
            replayhandle.Set()
            Return
        End If

        ' Compute current time.
        Dim pausestatus As Integer
        Dim currentstamp As Int64

        ' Compute ticks count.
        currentstamp = (replaytimeoverflow * MAXDWORDSTAMP) + (atsobservercommon.ats.timer.GetTimeGetTime() * 10000)
        ' System time goes through the same scaling as in resetreferencetimes. A value below the
        ' reference means the 32-bit counter wrapped, so one wrap span is added. Replay time is
        ' then absolute reference + direction × elapsed × numerator / denominator; at 2/1 forward,
        ' 10,000,000 ticks of elapsed time advance it by 20,000,000.
        If currentstamp < systemrelativereference Then
            replaytimeoverflow = replaytimeoverflow + 1
            currentstamp += MAXDWORDSTAMP
        End If

        ' Synchronize clock.
        replaytimestamp = systemabsolutereference + ((replaydirection * ((currentstamp - systemrelativereference) * replayspeednumerator)) / replayspeeddenominator)

        ' Verify if the end of file is reached for the current direction.
        If replaydirection = -1 And replaytimestamp < replayfirststamp Then

            ' Set pause status.
            pausestatus = -1

        End If
        ' pausestatus stays 0 while inside the range, and VB treats it as True when nonzero.
        If replaydirection = 1 And replaytimestamp > replaylaststamp Then

            ' Set pause status.
            pausestatus = 1

        End If

        ' Seek the next video sample and audio packet.
        synchronizevideo(replaytimestamp)
        ' Audio is replayed only when the loaded file has an audio axis.
        If replayaudio Then synchronizeaudio(replaytimestamp)
        ' Samples up to the end are still raised on the tick that crosses it before ticking stops.
        If pausestatus Then replaywaitingforpause = True
        replayhandle.Set()
        ' Paused is raised after releasing the handle, so a handler that calls Pause can take the
        ' handle instead of blocking on it.
        If pausestatus Then RaiseEvent Paused(pausestatus)

    End Sub

    ''' <summary>
    ''' Captures the current replay time and scaled system time as the new origin for mediainvoker,
    ''' and clears the wrap count. Callers hold replayhandle.
    ''' </summary>
    Private Sub resetreferencetimes()

        ' Reset time references.
        systemabsolutereference = replaytimestamp
        ' Multiplying by 10000 puts system time in the same tick units as the timestamps, assuming
        ' the counter reports milliseconds.
        systemrelativereference = atsobservercommon.ats.timer.GetTimeGetTime() * 10000
        replaytimeoverflow = 0L

    End Sub

    ''' <summary>
    ''' Moves videoreplayindex to the sample due at timestamp and raises it if it changed. Forward,
    ''' that is the first key frame at or after the time, with MPEG dependent samples allowed after
    ''' an I-frame. Reverse, it is the last key frame at or before the time. The caller holds
    ''' replayhandle.
    ''' </summary>
    Private Sub synchronizevideo(ByVal timestamp As Long)

        ' Seek the next video sample.
        Dim replaytimestamp As Int64
        Dim timestampoffset As Int64
        Dim index As Integer = videoreplayindex
        Dim subtype As atscommon.VideoSubTypeEnum
        ' The local replaytimestamp hides the field; only the autoskip step below uses it.
        If replaydirection = 1 Then

            ' Reset MPEG status.
            If index = -1 Then index = 0

            ' Find next I-frame.
            Do While True

                ' Move index.
                If index = videoindexsize Then

                    ' Save current index.
                    videoreplayindex = index
                    Return

                End If

                ' Check timestamp.
                If videotimeaxis1(index) >= timestamp Then

                    ' Check subtype.
                    subtype = videosubtypeaxis(index)
                    ' A key frame ends the scan; an MPEG I-frame also enables dependent samples
                    ' for the following positions.
                    If atscommon.cCommon.IsKeyFrame(subtype) Then

                        ' Setup MPEG status.
                        replaylastisamplesubtype = subtype
                        If subtype = atscommon.VideoSubTypeEnum.eMPEG1IFrame Or subtype = atscommon.VideoSubTypeEnum.eMPEG2IFrame Then replaympegstatus = 1
                        Exit Do

                    Else

                        ' Manage MPEG subtype.
                        If replaympegstatus = 1 Then

                            ' Wait until a first entire GOB sample is loaded.
                            If (subtype > atscommon.VideoSubTypeEnum.eMPEG1IFrame And subtype <= atscommon.VideoSubTypeEnum.eMPEG1ICodeMax And replaylastisamplesubtype = atscommon.VideoSubTypeEnum.eMPEG1IFrame) _
                            Or (subtype > atscommon.VideoSubTypeEnum.eMPEG2IFrame And subtype <= atscommon.VideoSubTypeEnum.eMPEG2ICodeMax And replaylastisamplesubtype = atscommon.VideoSubTypeEnum.eMPEG2IFrame) Then Exit Do

                        End If

                    End If

                End If

                ' Advance index.
                index += 1
                ' Moving more than one past the current sample means a sample was skipped, so the
                ' MPEG chain restarts at the next I-frame. At normal speed with the chain active,
                ' the scan stops after one step and takes the next sample without checking its
                ' time.
                If (index - videoreplayindex) > 1 Then replaympegstatus = 0

                ' Manage special case for frame stepping.
                If replayspeednumerator = 1 And replayspeeddenominator = 1 And replaympegstatus = 1 Then

                    ' Exit if last index is reached.
                    If index = videoindexsize Then

                        ' Save current index.
                        videoreplayindex = index
                        Return

                    End If
                    Exit Do

                End If

            Loop

        ElseIf replaydirection = -1 Then

            ' Find previous keyframe.
            replaympegstatus = 0

            ' Manage special case.
            If index = videoindexsize Then index -= 1

            ' Find previous I-frame.
            Do While True

                ' Move index.
                If index = -1 Then

                    ' Save current index.
                    videoreplayindex = index
                    Return

                Else

                    ' Check subtype.
                    If videotimeaxis1(index) <= timestamp Then
                        ' Reverse playback considers only key frames at or before the clock.
                        subtype = videosubtypeaxis(index)
                        If atscommon.cCommon.IsKeyFrame(subtype) Then Exit Do
                    End If

                End If

                ' Advance index.
                index -= 1

            Loop

        End If

        ' Check sample index.
        If index = videoreplayindex Then Return
        ' No event is raised when the position did not change, so repeated ticks between samples
        ' cost only the scan.
        videoreplayindex = index

        ' Load sample value.
        loadvideosample()

        ' Check autoskip status.
        If Me.autoskipproperty Then

            ' Get skip value.
            replaytimestamp = videotimeaxis1(videoreplayindex)
            ' If the clock is at 100 s and the next key frame is at 200 s, the 100-second gap
            ' exceeds the 75-second threshold, and seekcore moves the clock to the key frame so
            ' playback does not wait through the gap.
            timestampoffset = replaytimestamp - timestamp

            ' Check skip value.
            If Math.Abs(timestampoffset) >= AUTOSKIPVALUE Then

                ' Sync playback.
                seekcore(replaytimestamp)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Reads the sample at videoreplayindex and raises VideoSample. A short or failed read raises
    ''' nothing and leaves videoloadindex and the presentation stamp unchanged.
    ''' </summary>
    Private Sub loadvideosample()

        ' Load sample data.
        Dim bytestransfered As Integer
        Dim datasize As Integer = videosizeaxis(videoreplayindex)
        Dim buffer(datasize - 1) As Byte
        Try
            mediastream.Seek(videoprimaryindex(videoreplayindex), IO.SeekOrigin.Begin)
            bytestransfered = mediastream.Read(buffer, 0, datasize)
        Catch ex As Exception
            bytestransfered = 0
        End Try
        ' Only complete samples are raised.
        If bytestransfered < datasize Then Return

        ' Raise event.
        videoloadindex = videoreplayindex
        ' Recorded for the clock handler's presentation time.
        presentationtimestamp = videotimeaxis2(videoreplayindex)
        RaiseEvent VideoSample(buffer, datasize)

    End Sub

    ''' <summary>
    ''' Forward, it raises every audio packet after the last raised one up to the first packet at or
    ''' past timestamp, but only at normal speed. Reverse, it only moves the index back to the last
    ''' packet at or before the time, without raising anything.
    ''' </summary>
    Private Sub synchronizeaudio(ByVal timestamp As Long)

        ' Seek the next audio packet.
        Dim index As Integer = audioreplayindex
        If replaydirection = 1 Then

            ' Reset audio sync index.
            If index = -1 Then index = 0

            ' Find the next audio sample.
            Do While True

                ' Check index.
                If index = audioindexsize Then

                    ' Save current index.
                    audioreplayindex = index
                    Return

                End If

                ' Try to play current audio sample.
                If index > audioreplayindex Then

                    ' Verify audio sample playability.
                    Dim bytestransfered As Integer
                    ' The index > audioreplayindex test earlier means a packet already raised is
                    ' not raised again on the next tick.
                    Dim buffer() As Byte
                    Dim datasize As Integer = audiosizeaxis(index)
                    ' At any speed other than 1/1 the index still advances, but no audio is read
                    ' or raised.
                    If replayspeednumerator = 1 And replayspeeddenominator = 1 Then

                        ' Load sample data.
                        ReDim buffer(datasize - 1)
                        Try
                            mediastream.Seek(audioprimaryindex(index), IO.SeekOrigin.Begin)
                            bytestransfered = mediastream.Read(buffer, 0, datasize)
                        Catch ex As Exception
                            Return
                        End Try
                        ' A read error abandons the tick without saving the index, so the packet
                        ' is tried again on the next tick.
                        If bytestransfered = datasize Then RaiseEvent AudioSample(buffer, datasize)

                    End If

                End If

                ' Check timestamp.
                If audiotimeaxis(index) >= timestamp Then Exit Do

                ' Advance audio index.
                index += 1

            Loop

        ElseIf replaydirection = -1 Then

            ' Manage special case.
            If index = audioindexsize Then index = audioindexsize - 1

            ' Find next audio sample.
            Do While True

                ' Check index.
                If index = -1 Then

                    ' Save current index.
                    audioreplayindex = index
                    Return

                End If

                ' Try to play current audio sample.
                If audiotimeaxis(index) <= timestamp Then Exit Do

                ' Retract audio index.
                index -= 1

            Loop

        End If

        ' Save current index.
        audioreplayindex = index

    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Runs on the owner form's thread every 30 ms. Converts the replay and presentation stamps
    ''' into local Dates and computes progress in hundredths of a percent for SyncClock.
    ''' </summary>
    Private Sub clocktimerelapsedhandler(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)

        ' Notify clock change.
        Dim presentationtime As Date
        Dim progress As Integer
        ' Interlocked.Read gives an untorn 64-bit read while the timer thread writes these fields
        ' without the form thread taking the handle.
        Dim replaytimestamp As Int64 = Interlocked.Read(Me.replaytimestamp)
        Dim presentationtimestamp As Int64 = Interlocked.Read(Me.presentationtimestamp)

        ' Check replay time.
        If replaytimestamp < Me.replayfirststamp Then replaytimestamp = Me.replayfirststamp
        If replaytimestamp > Me.replaylaststamp Then replaytimestamp = Me.replaylaststamp

        ' Compute replay time.
        Dim replaytime = Date.FromFileTimeUtc(replaytimestamp).ToLocalTime

        ' Compute presentation time.
        If presentationtimestamp < 0 Then

            ' Check presentation time.
            presentationtimestamp = presentationtimestamp * -1
            ' Only negative relative stamps carry a presentation time; after negation it is
            ' clamped to the bounds captured at load.
            If presentationtimestamp < Me.presentationfirststamp Then presentationtimestamp = Me.presentationfirststamp
            If presentationtimestamp > Me.presentationlaststamp Then presentationtimestamp = Me.presentationlaststamp

            ' Compute presentation time.
            If presentationtimestamp <= 0 Then
                ' A stamp that is still 0 or less after clamping has no valid presentation time.
                presentationtime = FAKEPRESENTATIONTIME
            Else
                presentationtime = Date.FromFileTimeUtc(presentationtimestamp).ToLocalTime
            End If

        Else

            ' Fake presentation time.
            presentationtime = FAKEPRESENTATIONTIME

        End If

        ' Compute progress.
        If Me.replaylaststamp = Me.replayfirststamp Then
            ' A range with one stamp reports full progress and avoids dividing by zero.
            progress = 10000
        Else
            ' With first = 1,000, last = 3,000 and replay at 2,000, progress is 10000 × 1,000 /
            ' 2,000 = 5000, meaning 50.00 percent.
            progress = CType((10000 * (replaytimestamp - Me.replayfirststamp) / (Me.replaylaststamp - Me.replayfirststamp)), Integer)
        End If

        ' Notify sync.
        RaiseEvent SyncClock(replaytime, presentationtime, progress)

    End Sub

#End Region

    ''' <summary>
    ''' Accepts Nothing and swallows close errors, for the optional stream returned by the hash
    ''' helper.
    ''' </summary>
    Private Sub safestreamclose(ByVal stream As IO.Stream)

        ' Close stream.
        If stream Is Nothing Then Return
        Try
            stream.Close()
        Catch ex As Exception
            ' Do nothing.
        End Try

    End Sub

End Class
