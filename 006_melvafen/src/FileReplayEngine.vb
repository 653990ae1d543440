Imports System.IO
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading
Imports System.Timers
Imports System.Windows.Forms
Imports atscomm
Imports atscommon
Imports atsobservercommon
Imports atstiming

Public Enum PAUSEREASON
    reachedstart = -1
    reachedend = 1
End Enum

Public Class FileReplayEngine

    ' formats of replay files
    ' 
    ' muxed
    '   total 00000000 00000000,00000000 00000000:00000000 00000000,00000000,00000000 00000000
    '   A/V 00000000 00000000,00000000 00000000
    '   A/V or Data 00000000 00000000,00000000 00000000:00000000 00000000,00000000,00000000 00000000
    '   Data 00000000 00000000,00000000 00000000
    '
    ' unmuxed
    '   total+number A/V/D 00000000 00000000,00000000 00000000:00000000 00000000 (from mediacontext and numsamples)
    '   total+number Data 00000000 00000000,00000000 00000000 (from mediacontext and numsamples, followed by Data entries)
    '   A/V/D 00000000 00000000,00000000 00000000
    '   total 00000000 00000000:00000000 00000000
    '   total+number 00000000 00000000,00000000 00000000 (from numsamples)


#Region " Declarations "

    Public Event VideoSample(index As Integer, sample As MediaSample, donehandle As ManualResetEvent)
    Public Event AudioSample(index As Integer, sample As MediaSample)
    Public Event SyncClock(timestamp As Long, replaytime As DateTime, presentationtime As DateTime, progress As Integer)
    Public Event Paused(reason As Integer)

    Public rootfilename As String
    Public isfileloaded As Boolean

    ' basic constants
    Private Const MAXDEVICES As Integer = 16
    Private Const MEDIAEXTENSION As String = ".dat"
    Private Const INDEXEXTENSION As String = ".dax"

    ' special constants
    Private Const MEDIATIMERESOLUTION As Integer = 2
    Private Const MAXDWORDVALUE As Long = 2 ^ 32 - 1
    Private Const MAXDWORDSTAMP As Long = (2 ^ 32 - 1) * 10000
    Private Const CLOCKSYNCINTERVAL As Integer = 30
    Private Const AUTOSKIPVALUE As Long = 750000000  ' 1.25 mins (timestamp in 100's of ns)

    ' header file
    Private Const MAXSIGNATURESIZE As Integer = 1048576
    Private Const ATSHEADERSIZE As Integer = 16
    Private Const ATSLAYOUTSIZE1 As Integer = 18
    Private Const ATSLAYOUTSIZE2 As Integer = 32

    ' clock timer
    Private Const CALLBACKRESOLUTION As Integer = 10

    ' audio reset
    Private Const AUDIORESETINTERVAL As Long = 1400000

    ' auto-skip
    Private autoskipproperty As Boolean
    Public Property AutoSkip As Boolean
        Get
            Return autoskipproperty
        End Get
        Set(value As Boolean)
            autoskipproperty = value
        End Set
    End Property

    ' main ats replay data
    Private mediafile As String                                         ' name of media file
    Private indexfile As String                                         ' name of index file
    Private mediastream As FileStream                                   ' media file stream
    Private indexstream As FileStream                                   ' index file stream
    Private mediasize As Long                                           ' media file size
    Private mainvideoprimaryindex(MAXDEVICES - 1)() As Long             ' media file offset
    Private mainvideosecondaryindex(MAXDEVICES - 1)() As Integer        ' sample order
    Private mainvideotimeaxis1(MAXDEVICES - 1)() As Long                ' absolute timestamp
    Private mainvideotimeaxis2(MAXDEVICES - 1)() As Long                ' relative timestamp
    Private mainvideosizeaxis(MAXDEVICES - 1)() As Integer              ' sample size
    Private mainvideosubtypeaxis(MAXDEVICES - 1)() As Byte              ' sample subtype
    Private mainvideoindexsize(MAXDEVICES - 1) As Integer               ' index size of primary, secondary, timestamp and data arrays
    Private mainaudioprimaryindex(MAXDEVICES - 1)() As Long             ' media file offset
    Private mainaudiosecondaryindex(MAXDEVICES - 1)() As Integer        ' sample order
    Private mainaudiotimeaxis(MAXDEVICES - 1)() As Long                 ' absolute timestamp
    Private mainaudiosizeaxis(MAXDEVICES - 1)() As Integer              ' sample size
    Private mainaudioindexsize(MAXDEVICES - 1) As Integer               ' index size of primary, secondary, timestamp and data arrays
    Private mainaudiosynced(MAXDEVICES - 1) As Boolean                  ' audio synced flag
    Private replayaudio(MAXDEVICES - 1) As Boolean                      ' play audio flag
    Private replaympegstatus(MAXDEVICES - 1) As Integer                 ' mpeg status during framestep (0=none, 1=keyframe found)
    Private replaylastisamplesubtype(MAXDEVICES - 1) As Short           ' last i frame type found during framestep
    Private replayfirsttimestamp As Long                                ' first timestamp of multiplexed file
    Private replaylasttimestamp As Long                                 ' last timestamp of multiplexed file
    Private replayinitialtimestamp As Long                              ' initial timestamp of segment
    Private replayfinaltimestamp As Long                                ' final timestamp of segment
    Private replaytimestamp As Long                                     ' current replay timestamp
    Private replaypaused As Boolean                                     ' paused status
    Private replaydirection As Integer                                  ' direction the replay is set to go
    Private replayspeednumerator As Integer                             ' speed factor value numerator
    Private replayspeeddenominator As Integer                           ' speed factor value denominator
    Private replaytimeoverflow As Long                                  ' relative time overflow counter
    Private replaywaitingforpause As Boolean                            ' paused pending flag
    Private replayhandle As New AutoResetEvent(True)                    ' thread sync handle
    Private Const FAKEPRESENTATIONTIME As Date = #1/1/1900#
    Private asyncwaithandles(15) As ManualResetEvent                    ' wait handles for each device
    Private videoreplayindices(MAXDEVICES - 1) As Integer               ' current replay video index for each device
    Private audioreplayindices(MAXDEVICES - 1) As Integer               ' current replay audio index for each device
    Private videoloadindices(MAXDEVICES - 1) As Integer                 ' current load video index for each device
    Private presentfirsttimestamp As Long                               ' first timestamp of presentation (in terms of replayfirsttimestamp)
    Private presentlasttimestamp As Long                                ' last timestamp of presentation (in terms of replaylasttimestamp)
    Private presenttimestamp As Long                                    ' current presentation timestamp
    Private referenceabsolutetimestamp As Long                          ' reference for absolute timestamp
    Private referencerelativetimestamp As Long                          ' reference for relative timestamp
    Private mediatimer As cMediaTimer                                   ' media timer callback interface
    Private mediacontext As Integer                                     ' media timer context
    Private clocktimer As System.Timers.Timer                           ' clock timer callback interface
    Private replayhost As Form                                          ' parent form for replay's callback thread marshalling
    Private replaytimer As MainTimer                                    ' reference clock

    ' header file
    Private mainatsheader As New cATSHeader

    ' internal data
    Private deviceiddictionary As New Dictionary(Of Short, Integer)     ' holds reference for deviceid-to-internal index
    Private deviceindexdictionary As New Dictionary(Of Integer, Short)  ' holds reference for internal index-to-deviceid
    Private devicemap() As Integer                                      ' holds mapping of internal-to-external (replay) index for each device
    Private devicecount As Integer

    Private deviceselectedindex As Integer = -1
    Private detailindex As Integer = -1

#End Region

#Region "Constructor/Destructor"

    Public Sub New(timer As MainTimer, replay As Boolean)
        replaytimer = timer

        If replay Then
            ' create the callback interfaces
            mediatimer = New cMediaTimer()
            mediatimer.SetMediaResolution(MEDIATIMERESOLUTION)

            clocktimer = New Timers.Timer With {
            .Interval = CLOCKSYNCINTERVAL,
            .Enabled = False
        }
            AddHandler clocktimer.Elapsed, AddressOf clocktimerelapsedhandler
        End If

        ' create the devices sync wait objects
        For n = 0 To 15
            asyncwaithandles(n) = New ManualResetEvent(False)
        Next
        replaypaused = True
    End Sub

    Public Sub Close()
        Pause()
        If mediatimer IsNot Nothing Then
            mediatimer.Close()

            RemoveHandler clocktimer.Elapsed, AddressOf clocktimerelapsedhandler
            clocktimer.Enabled = False
            clocktimer.Dispose()
        End If
    End Sub

    Public Sub AttachToHost(host As Form)
        replayhost = host
        clocktimer.SynchronizingObject = host
    End Sub

    Public Sub DetachFromHost()
        Reset()
        replayhost = Nothing
        clocktimer.SynchronizingObject = Nothing
    End Sub

#End Region

#Region "Multiplexed File Methods"

    Public Function LoadDATFile(filename As String, containsaudio As Boolean, callback As Action(Of Double)) As Integer
        ' load media and index files
        ' split streams into constituent A/V streams
        ' open media file for read
        ' get media file length
        ' get total samples
        ' read primary index file

        replayaudio(0) = containsaudio   ' for a .dat file, the audio is embedded

        rootfilename = filename
        mediafile = filename & MEDIAEXTENSION
        indexfile = filename & INDEXEXTENSION

        If Not (File.Exists(mediafile)) Then Return -1

        Try
            mediastream = New FileStream(mediafile, FileMode.Open, FileAccess.Read, FileShare.Read)
        Catch ex As Exception
            Return -1
        End Try

        If Not File.Exists(indexfile) Then
            safefileclose(mediastream) ' close the media file stream
            Return -1
        End If

        Try
            indexstream = New FileStream(indexfile, FileMode.Open, FileAccess.Read, FileShare.Read)
        Catch ex As Exception
            safefileclose(mediastream) ' close the media file stream
            Return -1
        End Try

        Dim medialength As Long
        Dim indexlength As Integer
        Try
            medialength = mediastream.Length
            indexlength = indexstream.Length
        Catch ex As Exception
            safefileclose(mediastream) ' close the media file stream
            safefileclose(indexstream) ' close the index file stream
            Return -1
        End Try

        If medialength = 0 Or indexlength = 0 Or indexlength Mod 8 > 0 Then
            safefileclose(mediastream) ' close the media file stream
            safefileclose(indexstream) ' close the index file stream
            Return -1
        End If

        Dim indexdata(indexlength - 1) As Byte

        Try
            indexstream.Read(indexdata, 0, indexlength)
        Catch ex As Exception
            safefileclose(mediastream) ' close the media file stream
            safefileclose(indexstream) ' close the index file stream
            Return -1
        End Try

        mediasize = medialength

        Dim indexcount As Integer = indexlength \ 8

        ' init the header info to defaults
        deviceiddictionary.Clear()
        deviceindexdictionary.Clear()
        devicecount = 1

        ReDim mainvideoprimaryindex(MAXDEVICES - 1)
        ReDim mainvideosecondaryindex(MAXDEVICES - 1)
        ReDim mainvideotimeaxis1(MAXDEVICES - 1)
        ReDim mainvideotimeaxis2(MAXDEVICES - 1)
        ReDim mainvideosizeaxis(MAXDEVICES - 1)
        ReDim mainvideosubtypeaxis(MAXDEVICES - 1)
        ReDim mainvideoindexsize(MAXDEVICES - 1)
        ReDim mainaudioprimaryindex(MAXDEVICES - 1)
        ReDim mainaudiosecondaryindex(MAXDEVICES - 1)
        ReDim mainaudiotimeaxis(MAXDEVICES - 1)
        ReDim mainaudiosizeaxis(MAXDEVICES - 1)
        ReDim mainaudioindexsize(MAXDEVICES - 1)
        ReDim mainaudiosynced(MAXDEVICES - 1)

        ' pre-allocate the worst-case arrays
        ReDim mainvideoprimaryindex(0)(indexcount - 1)
        ReDim mainvideosecondaryindex(0)(indexcount - 1)
        ReDim mainvideotimeaxis1(0)(indexcount - 1)
        ReDim mainvideotimeaxis2(0)(indexcount - 1)
        ReDim mainvideosizeaxis(0)(indexcount - 1)
        ReDim mainvideosubtypeaxis(0)(indexcount - 1)

        If containsaudio Then
            ReDim mainaudioprimaryindex(0)(indexcount - 1)
            ReDim mainaudiosecondaryindex(0)(indexcount - 1)
            ReDim mainaudiotimeaxis(0)(indexcount - 1)
            ReDim mainaudiosizeaxis(0)(indexcount - 1)
        Else
            ReDim mainaudioprimaryindex(0)(-1)
            ReDim mainaudiosecondaryindex(0)(-1)
            ReDim mainaudiotimeaxis(0)(-1)
            ReDim mainaudiosizeaxis(0)(-1)
        End If

        Dim mediaheader(27) As Byte            ' temporary media sample header array
        Dim mhpi As Long                        ' media header's primary index
        Dim mhvi As Integer                     ' media header's video secondary index
        Dim mhai As Integer                     ' media header's audio secondary index
        Dim mhts As Long                        ' media header's timestamp
        Dim ticks As Long
        Dim lastticks As Long

        ' fill the index table
        For n = 0 To indexcount - 1
            ' lookup the media header position and see if it is valid

            mhpi = BitConverter.ToInt64(indexdata, n * 8)

            ' callback
            ticks = DateTime.Now.Ticks
            If (ticks - lastticks) > 100000 Then
                lastticks = ticks
                callback?.Invoke(CDbl(n) / CDbl(indexcount))
            End If

            If mhpi >= mediasize Then Exit For

            ' get media header
            Dim datalength As Integer
            Try
                mediastream.Seek(mhpi, SeekOrigin.Begin)
                datalength = mediastream.Read(mediaheader, 0, 28)
            Catch ex As Exception
                datalength = 0
            End Try

            If datalength < 28 Then
                safefileclose(mediastream)   ' close the media file stream
                safefileclose(indexstream)   ' close the index file stream

                Return -1
            End If

            ' parse out the standard layout
            Dim sample As MediaSample = MediaSample.FromHeader(mediaheader, SAMPLEMEDIATYPE.Undefined, 1)

            If sample IsNot Nothing Then
                ' register the file position for all samples but the data samples (this makes it easier to skip amongst samples)
                If sample.mediatype = SAMPLEMEDIATYPE.Video Then
                    mainvideoprimaryindex(0)(mhvi) = mhpi
                    mainvideosecondaryindex(0)(mhvi) = n
                    mainvideotimeaxis1(0)(mhvi) = sample.absolutetimestamp
                    mainvideotimeaxis2(0)(mhvi) = sample.relativetimestamp
                    mainvideosizeaxis(0)(mhvi) = sample.specialdatasize
                    mainvideosubtypeaxis(0)(mhvi) = mediaheader(2)

                    mhvi = mhvi + 1
                ElseIf sample.mediatype = SAMPLEMEDIATYPE.Audio Then
                    If containsaudio Then
                        mainaudioprimaryindex(0)(mhai) = mhpi
                        mainaudiosecondaryindex(0)(mhai) = n
                        mainaudiotimeaxis(0)(mhai) = sample.absolutetimestamp
                        mainaudiosizeaxis(0)(mhai) = sample.specialdatasize

                        mhai = mhai + 1
                    End If
                End If
            End If
        Next

        mainvideoindexsize(0) = mhvi
        mainaudioindexsize(0) = mhai

        If mainvideoindexsize(0) = 0 Then
            safefileclose(mediastream)   ' close the media file stream
            safefileclose(indexstream)   ' close the index file stream

            Return -1
        End If

        ' final callback
        callback?.Invoke(1)

        ' resize the index axis to maximum index size
        If mainvideoindexsize(0) < indexcount Then
            ReDim Preserve mainvideoprimaryindex(0)(mainvideoindexsize(0) - 1)
            ReDim Preserve mainvideosecondaryindex(0)(mainvideoindexsize(0) - 1)
            ReDim Preserve mainvideotimeaxis1(0)(mainvideoindexsize(0) - 1)
            ReDim Preserve mainvideotimeaxis2(0)(mainvideoindexsize(0) - 1)
            ReDim Preserve mainvideosizeaxis(0)(mainvideoindexsize(0) - 1)
            ReDim Preserve mainvideosubtypeaxis(0)(mainvideoindexsize(0) - 1)

            If containsaudio Then
                ReDim Preserve mainaudioprimaryindex(0)(mainaudioindexsize(0) - 1)
                ReDim Preserve mainaudiosecondaryindex(0)(mainaudioindexsize(0) - 1)
                ReDim Preserve mainaudiotimeaxis(0)(mainaudioindexsize(0) - 1)
                ReDim Preserve mainaudiosizeaxis(0)(mainaudioindexsize(0) - 1)
            End If
        End If

        ' calculate the file times
        replayfirsttimestamp = mainvideotimeaxis1(0)(0)
        replaylasttimestamp = mainvideotimeaxis1(0)(UBound(mainvideotimeaxis1(0)))
        If containsaudio Then
            If UBound(mainaudiotimeaxis(0)) > -1 AndAlso mainaudiotimeaxis(0)(UBound(mainaudiotimeaxis(0))) > replaylasttimestamp Then
                replaylasttimestamp = mainaudiotimeaxis(0)(UBound(mainaudiotimeaxis(0)))
            End If
        End If
        replayinitialtimestamp = replayfirsttimestamp
        replayfinaltimestamp = replaylasttimestamp
        presentfirsttimestamp = -mainvideotimeaxis2(0)(0)
        presentlasttimestamp = -mainvideotimeaxis2(0)(UBound(mainvideotimeaxis2(0)))

        replaytimestamp = replayfirsttimestamp - 1  ' don't set replaytimestamp to zero here as the timestamp can go negative

        ' start the clock timer
        If clocktimer IsNot Nothing Then
            clocktimer.Start()
        End If

        For n = 0 To MAXDEVICES - 1
            videoreplayindices(n) = -1
            audioreplayindices(n) = -1
            videoloadindices(n) = -1
            replaympegstatus(n) = 0
        Next

        safefileclose(indexstream)   ' close the index file stream

        ReDim devicemap(devicecount - 1)

        isfileloaded = True

        Return 0
    End Function

#End Region

#Region "Global ATS File Methods"

    Public Function LoadATSHeader(filename As String, ByRef atsheader As cATSHeader) As Integer
        ' (allowed file formats: .ats, .ez, .e4, .e5)
        ' load ats header
        ' open media file for read
        ' get media file length
        ' check for valid format in first 3 bytes
        ' get atsvid type in fourth byte (0x00, 0x08)
        ' read sample count from bytes 4-7
        ' read signature offset from byte 8-15
        ' if signature offset exists
        '   check signature offset validity
        '   read any existing signature data at offset to eof
        '   set replayfilesize as signature offset
        ' else
        '   set replayfilesize as media file length
        ' if multiplex mode enabled
        '   read the layout array
        ' if dewarp mode enabled
        '   read the lens parameters

        mainatsheader = New cATSHeader
        atsheader = mainatsheader

        If Not (File.Exists(filename)) Then Return -1

        Try
            mediastream = New FileStream(filename, FileMode.Open, FileAccess.Read, FileShare.Read)
        Catch ex As Exception
            Return -1
        End Try

        Dim medialength As Long
        Try
            medialength = mediastream.Length
        Catch ex As Exception
            medialength = 0
        End Try

        If medialength < ATSHEADERSIZE Then
            safefileclose(mediastream) ' close the media file stream
            Return -1
        End If

        ' validate the header magicbytes
        Dim atsvidheader(ATSHEADERSIZE - 1) As Byte

        Dim datalength As Integer
        Try
            datalength = mediastream.Read(atsvidheader, 0, ATSHEADERSIZE)
        Catch ex As Exception
            datalength = 0
        End Try

        If datalength < ATSHEADERSIZE Then
            safefileclose(mediastream) ' close the media file stream
            Return -1
        End If

        If atsvidheader(0) <> &HA OrElse atsvidheader(1) <> &HA OrElse atsvidheader(2) <> &HA Then
            safefileclose(mediastream) ' close the media file stream
            Return -1
        End If

        ' parse out the atsvid format

        Dim filecode As Byte = atsvidheader(3) And 15
        Dim fileflags As Byte = atsvidheader(3) >> 4

        If filecode < 10 OrElse filecode > 12 Then
            safefileclose(mediastream) ' close the media file stream
            Return -1
        End If

        If fileflags > 7 Then
            safefileclose(mediastream) ' close the media file stream
            Return -1
        End If

        atsheader.filesize = medialength
        atsheader.isencrypted = (filecode = 12)
        atsheader.isdewarping = ((fileflags >> 1) And 1) = 1

        ' set the sample count
        atsheader.samplecount = BitConverter.ToInt32(atsvidheader, 4)

        ' set the signature offset and size
        atsheader.signatureoffset = BitConverter.ToInt64(atsvidheader, 8)

        If (fileflags And 1) = 1 Then atsheader.multiplemode = 1
        If (fileflags >> 2) = 1 Then atsheader.multiplemode = 2

        If atsheader.samplecount <= 0 OrElse atsheader.signatureoffset < 0 OrElse atsheader.signatureoffset >= medialength Then
            safefileclose(mediastream) ' close the media file stream
            Return -1
        End If

        If atsheader.signatureoffset > 0 Then
            ' get the signature size and data
            If medialength - atsheader.signatureoffset > MAXSIGNATURESIZE Then
                safefileclose(mediastream) ' close the media file stream
                Return -1
            End If

            atsheader.signaturesize = CInt(medialength - atsheader.signatureoffset)

            ReDim atsheader.signaturedata(atsheader.signaturesize - 1)

            Try
                mediastream.Seek(atsheader.signatureoffset, SeekOrigin.Begin)
                mediastream.Read(atsheader.signaturedata, 0, atsheader.signaturesize)
            Catch ex As Exception
                safefileclose(mediastream) ' close the media file stream
                Return -1
            End Try
        End If

        If atsheader.multiplemode > 0 Then
            ' read in the multiplex layout
            atsheader.layoutsize = If(atsheader.multiplemode = 1, ATSLAYOUTSIZE1, ATSLAYOUTSIZE2)

            If medialength < ATSHEADERSIZE + atsheader.layoutsize Then
                safefileclose(mediastream) ' close the media file stream
                Return -1
            End If

            Dim layoutdata(ATSLAYOUTSIZE2 - 1) As Byte

            Try
                mediastream.Seek(ATSHEADERSIZE, SeekOrigin.Begin)
                mediastream.Read(layoutdata, 0, atsheader.layoutsize)
            Catch ex As Exception
                safefileclose(mediastream) ' close the media file stream
                Return -1
            End Try

            atsheader.layoutmode = parselayoutdata(layoutdata)

            If atsheader.layoutmode = 0 Then
                safefileclose(mediastream) ' close the media file stream
                Return -1
            End If
        Else
            ' set a default layout mode so multiple devices should populate a mosaic view
            atsheader.layoutmode = 1
        End If

        If atsheader.isdewarping Then
            ' read in the lens parameters
            Dim dewarpoffset As Integer = ATSHEADERSIZE
            If atsheader.multiplemode > 0 Then dewarpoffset = ATSHEADERSIZE + atsheader.layoutsize

            If medialength <= dewarpoffset + 2 + 4 Then
                safefileclose(mediastream) ' close the media file stream
                Return -1
            End If

            Dim metadata(5) As Byte
            Try
                mediastream.Seek(dewarpoffset, SeekOrigin.Begin)
                mediastream.Read(metadata, 0, 6)
            Catch ex As Exception
                safefileclose(mediastream) ' close the media file stream
                Return -1
            End Try

            If metadata(0) <> &HFF OrElse metadata(1) <> &HFF Then
                safefileclose(mediastream) ' close the media file stream
                Return -1
            End If

            Dim dewarpsize As Integer = BitConverter.ToInt32(metadata, 2)

            If dewarpsize < 1 OrElse medialength < dewarpoffset + 2 + 4 + dewarpsize Then
                safefileclose(mediastream) ' close the media file stream
                Return -1
            End If

            ReDim atsheader.dewarpinfodata(dewarpsize - 1)

            Try
                mediastream.Read(atsheader.dewarpinfodata, 0, dewarpsize)
            Catch ex As Exception
                safefileclose(mediastream) ' close the media file stream
                Return -1
            End Try
        End If

        atsheader.mediaoffset = ATSHEADERSIZE + atsheader.layoutsize + If(atsheader.isdewarping, 6 + atsheader.dewarpinfodata.Length, 0)

        safefileclose(mediastream) ' close the media file stream

        Return 0
    End Function

    Public Function LoadHeader(filename As String, ByRef lasterror As Integer) As cATSHeader
        Dim atsheader As cATSHeader = Nothing
        lasterror = LoadATSHeader(filename, atsheader)
        Return If(lasterror = 0, atsheader, Nothing)
    End Function

    Public Function SignFile(filename As String, certificate As X509Certificate2, includeoption As X509IncludeOption, callback As Action(Of Double)) As Integer
        Return New ATSWriter({}, Nothing, Nothing, {}, 0).Sign(filename, certificate, includeoption, callback)
    End Function

    Public Function GetHeaderDeviceList() As List(Of Short)
        Dim result As New List(Of Short)

        For n = 0 To UBound(mainatsheader.layoutdata)
            If mainatsheader.layoutdata(n) > 0 Then
                result.Add(mainatsheader.layoutdata(n))
            End If
        Next

        Return result
    End Function

    Public Function GetFileHash(fullpath As String, callback As Action(Of Double)) As Byte()
        If Not (File.Exists(fullpath)) Then Return Nothing

        Try
            mediastream = New FileStream(fullpath, FileMode.Open, FileAccess.Read, FileShare.Read)
        Catch ex As Exception
            Return Nothing
        End Try

        Dim destinationstream As Stream = Nothing
        Dim sha1sum As New SHA1CryptoServiceProvider

        Dim value = HashHelper.HashStream(mediastream, destinationstream, sha1sum, 16, mainatsheader.signatureoffset - 16, callback)
        sha1sum.Clear()

        safestreamclose(destinationstream)

        safefileclose(mediastream)

        Return value
    End Function

    Public Function LoadATSFile(filename As String, key128 As Byte(), key192 As Byte(), key256 As Byte(), callback As Action(Of Double)) As Integer
        ' check file exists
        ' if file doesn't exist exit
        ' open media file for read
        ' get media file length
        ' process the file reading each sample
        ' keep a count of samples found
        ' if sample count more than max allocated array then exit
        ' if signature offset exists and read pointer is equal or more
        '   exit
        ' read sample header
        ' process the sample
        ' if a decrypt key found, switch the data pointer to point at the new buffer
        '   read the remaining bytes of the data from the stream into temp buffer
        ' get the device id and look it up in the dictionary
        ' if not found
        '   add the devicecount as value to the deviceid key
        '   increment the device count
        ' if the sample has video
        '   get the key (i or p) frame's details
        '   get video axis for the device id from the table and create it
        ' if the sample has audio
        '   get the audio axis
        '   get audio axis for the device id from the table and create it

        rootfilename = filename
        mediafile = filename

        If Not (File.Exists(mediafile)) Then Return -1

        Try
            mediastream = New FileStream(mediafile, FileMode.Open, FileAccess.Read, FileShare.Read)
        Catch ex As Exception
            Return -1
        End Try

        Dim medialength As Long
        Try
            medialength = mediastream.Length
        Catch ex As Exception
            medialength = 0
        End Try

        Dim mediastart As Integer = ATSHEADERSIZE + If(mainatsheader.multiplemode > 0, mainatsheader.layoutsize, 0) + If(mainatsheader.isdewarping, 6 + mainatsheader.dewarpinfodata.Length, 0)

        If medialength <= mediastart Then
            safefileclose(mediastream) ' close the media file stream
            Return -1
        End If

        ' get the estimated max index size and sample count
        Dim estimatedindex As Integer = CInt(Math.Min(CLng(mainatsheader.samplecount), (medialength - mediastart) \ 28))
        Dim samplecount As Integer

        ' init the header info to defaults
        deviceiddictionary.Clear()
        deviceindexdictionary.Clear()
        devicecount = 0

        ReDim mainvideoprimaryindex(MAXDEVICES - 1)
        ReDim mainvideosecondaryindex(MAXDEVICES - 1)
        ReDim mainvideotimeaxis1(MAXDEVICES - 1)
        ReDim mainvideotimeaxis2(MAXDEVICES - 1)
        ReDim mainvideosizeaxis(MAXDEVICES - 1)
        ReDim mainvideosubtypeaxis(MAXDEVICES - 1)
        ReDim mainvideoindexsize(MAXDEVICES - 1)
        ReDim mainaudioprimaryindex(MAXDEVICES - 1)
        ReDim mainaudiosecondaryindex(MAXDEVICES - 1)
        ReDim mainaudiotimeaxis(MAXDEVICES - 1)
        ReDim mainaudiosizeaxis(MAXDEVICES - 1)
        ReDim mainaudioindexsize(MAXDEVICES - 1)
        ReDim mainaudiosynced(MAXDEVICES - 1)

        ' get and process each sample header in the file
        Dim mediaheader(27) As Byte            ' temporary sample header array
        Dim datalength As Integer               ' length of data read

        Dim offset As Long
        Dim decrypted As Boolean
        Try
            mediastream.Seek(mediastart, SeekOrigin.Begin)
        Catch ex As Exception
            safefileclose(mediastream)

            Return -1
        End Try

        Dim videosamplecount(15) As Integer
        Dim audiosamplecount(15) As Integer
        ' read sample by sample
        Dim lastticks As Long
        Dim ticks As Long
        Do
            ticks = DateTime.Now.Ticks
            If (ticks - lastticks) > 100000 Then
                lastticks = ticks
                callback?.Invoke(CDbl(samplecount) / CDbl(estimatedindex))
            End If

            ' read sample header
            Try
                offset = mediastream.Position
                datalength = mediastream.Read(mediaheader, 0, 28)
            Catch ex As Exception
                datalength = 0
            End Try

            If datalength < 28 Then Exit Do

            ' parse out the standard layout
            Dim sample As MediaSample = MediaSample.FromHeader(mediaheader, SAMPLEMEDIATYPE.Undefined, 1)
            If sample Is Nothing Then Exit Do

            ' an encrypted recording without a key is refused as with a wrong one
            If UBound(key128) = -1 AndAlso sample.encryptionstatus <> 0 Then
                safefileclose(mediastream)
                Return -2
            End If

            If Not decrypted AndAlso UBound(key128) > -1 Then
                sample = MediaSample.FromHeader(mediaheader, SAMPLEMEDIATYPE.Data, 1)    ' class 99

                Try
                    datalength = mediastream.Read(sample.samplebuffer, 28, sample.specialdatasize - 28)
                Catch ex As Exception
                    datalength = 0
                End Try

                If datalength < sample.specialdatasize - 28 Then
                    safefileclose(mediastream)
                    Return -1
                End If

                ' decrypt the sample data in place
                If sample.encryptionstatus Then
                    Dim csk = New cCrypt(key128, key192, key256, False).DecryptSampleData(sample.samplebuffer, sample.specialdatasize, sample.size)

                    If csk Is Nothing Then
                        safefileclose(mediastream)
                        Return -2
                    End If
                End If

                decrypted = True
            End If

            ' now add the sample's indexes

            ' look up it's deviceid and get it's internal index
            ' if internal index is new - create a new entry
            If Not deviceiddictionary.ContainsKey(sample.deviceid) Then
                If devicecount = MAXDEVICES Then
                    Exit Do
                End If

                ' create an entry for the new device
                ReDim mainvideoprimaryindex(devicecount)(estimatedindex - 1)
                ReDim mainvideosecondaryindex(devicecount)(estimatedindex - 1)
                ReDim mainaudiosecondaryindex(devicecount)(estimatedindex - 1)
                ReDim mainvideotimeaxis1(devicecount)(estimatedindex - 1)
                ReDim mainvideotimeaxis2(devicecount)(estimatedindex - 1)
                ReDim mainvideosizeaxis(devicecount)(estimatedindex - 1)
                ReDim mainvideosubtypeaxis(devicecount)(estimatedindex - 1)
                ReDim mainaudioprimaryindex(devicecount)(estimatedindex - 1)
                ReDim mainaudiotimeaxis(devicecount)(estimatedindex - 1)
                ReDim mainaudiosizeaxis(devicecount)(estimatedindex - 1)

                deviceiddictionary.Add(sample.deviceid, devicecount)
                deviceindexdictionary.Add(devicecount, sample.deviceid)

                devicecount += 1
            End If

            Dim deviceindex As Integer = deviceiddictionary(sample.deviceid)

            If sample.mediatype = SAMPLEMEDIATYPE.Video Then
                If videosamplecount(deviceindex) >= estimatedindex Then Exit Do

                mainvideoprimaryindex(deviceindex)(videosamplecount(deviceindex)) = offset
                mainvideosecondaryindex(deviceindex)(videosamplecount(deviceindex)) = samplecount
                mainvideotimeaxis1(deviceindex)(videosamplecount(deviceindex)) = sample.absolutetimestamp
                mainvideotimeaxis2(deviceindex)(videosamplecount(deviceindex)) = sample.relativetimestamp
                mainvideosizeaxis(deviceindex)(videosamplecount(deviceindex)) = sample.specialdatasize
                mainvideosubtypeaxis(deviceindex)(videosamplecount(deviceindex)) = mediaheader(2)

                videosamplecount(deviceindex) += 1
            ElseIf sample.mediatype = SAMPLEMEDIATYPE.Audio Then
                If audiosamplecount(deviceindex) >= estimatedindex Then Exit Do

                mainaudioprimaryindex(deviceindex)(audiosamplecount(deviceindex)) = offset
                mainaudiosecondaryindex(deviceindex)(audiosamplecount(deviceindex)) = samplecount
                mainaudiotimeaxis(deviceindex)(audiosamplecount(deviceindex)) = sample.absolutetimestamp
                mainaudiosizeaxis(deviceindex)(audiosamplecount(deviceindex)) = sample.specialdatasize

                audiosamplecount(deviceindex) += 1
            End If

            ' increment sample

            samplecount += 1

            ' if sample count is over max sample limit then exit
            If samplecount = mainatsheader.samplecount Then Exit Do

            ' if signature exists and our mediastream pointer is past the start of the signature point, then exit
            offset += sample.specialdatasize

            If mainatsheader.signatureoffset > 0 Then
                If offset >= mainatsheader.signatureoffset Then Exit Do
            Else
                ' else if media pointer has reached end of file, then exit
                If offset >= medialength Then Exit Do
            End If

            Try
                mediastream.Seek(offset, SeekOrigin.Begin)
            Catch ex As Exception
                Exit Do
            End Try
        Loop

        callback?.Invoke(1.0)

        ' test if we have only index entries
        If devicecount = 0 Then
            safefileclose(mediastream)

            Return -1
        End If

        ' count all the sampleids for each deviceid
        For n = 0 To devicecount - 1
            mainvideoindexsize(n) = videosamplecount(n)
            mainaudioindexsize(n) = audiosamplecount(n)

            ' check for no sample being found and exit if so
            If mainvideoindexsize(n) = 0 Then
                safefileclose(mediastream)
                Return -1
            End If
        Next

        ' resize all the arrays to their exact size
        For n = 0 To devicecount - 1
            ReDim Preserve mainvideoprimaryindex(n)(mainvideoindexsize(n) - 1)
            ReDim Preserve mainvideosecondaryindex(n)(mainvideoindexsize(n) - 1)
            ReDim Preserve mainvideotimeaxis1(n)(mainvideoindexsize(n) - 1)
            ReDim Preserve mainvideotimeaxis2(n)(mainvideoindexsize(n) - 1)
            ReDim Preserve mainvideosizeaxis(n)(mainvideoindexsize(n) - 1)
            ReDim Preserve mainvideosubtypeaxis(n)(mainvideoindexsize(n) - 1)
            ReDim Preserve mainaudioprimaryindex(n)(mainaudioindexsize(n) - 1)
            ReDim Preserve mainaudiosecondaryindex(n)(mainaudioindexsize(n) - 1)
            ReDim Preserve mainaudiotimeaxis(n)(mainaudioindexsize(n) - 1)
            ReDim Preserve mainaudiosizeaxis(n)(mainaudioindexsize(n) - 1)

            replayaudio(n) = mainaudioindexsize(n) > 0
        Next

        ' calculate the file times

        replayfirsttimestamp = Long.MaxValue
        presentfirsttimestamp = Long.MaxValue

        replaylasttimestamp = 0
        presentlasttimestamp = 0

        For n = 0 To devicecount - 1
            If mainvideotimeaxis1(n)(0) < replayfirsttimestamp Then replayfirsttimestamp = mainvideotimeaxis1(n)(0)
            If mainvideotimeaxis1(n)(UBound(mainvideotimeaxis1(n))) > replaylasttimestamp Then replaylasttimestamp = mainvideotimeaxis1(n)(UBound(mainvideotimeaxis1(n)))
            If UBound(mainaudiotimeaxis(n)) > -1 AndAlso mainaudiotimeaxis(n)(UBound(mainaudiotimeaxis(n))) > replaylasttimestamp Then replaylasttimestamp = mainaudiotimeaxis(n)(UBound(mainaudiotimeaxis(n)))

            If Math.Abs(mainvideotimeaxis2(n)(0)) < Math.Abs(presentfirsttimestamp) Then presentfirsttimestamp = mainvideotimeaxis2(n)(0)
            If Math.Abs(mainvideotimeaxis2(n)(UBound(mainvideotimeaxis2(n)))) > Math.Abs(presentlasttimestamp) Then presentlasttimestamp = mainvideotimeaxis2(n)(UBound(mainvideotimeaxis2(n)))
        Next

        replayinitialtimestamp = replayfirsttimestamp
        replayfinaltimestamp = replaylasttimestamp
        presentfirsttimestamp = -presentfirsttimestamp
        presentlasttimestamp = -presentlasttimestamp

        replaytimestamp = replayfirsttimestamp - 1  ' don't set replaytimestamp to zero here as the timestamp can go negative

        ' start the clock timer
        If clocktimer IsNot Nothing Then
            clocktimer.Start()
        End If

        For n = 0 To MAXDEVICES - 1
            videoreplayindices(n) = -1
            audioreplayindices(n) = -1
            videoloadindices(n) = -1
            replaympegstatus(n) = 0
        Next

        ReDim devicemap(devicecount - 1)

        If mainatsheader.multiplemode Then
            For Each pair In deviceiddictionary
                Dim deviceid = pair.Key
                Dim replayindex = Array.IndexOf(mainatsheader.layoutdata, deviceid)

                devicemap(pair.Value) = replayindex
            Next
        End If

        isfileloaded = True

        Return 0
    End Function

#End Region

#Region " Replay Public Functions "

    Public Sub Play(direction As Integer)
        replayhandle.WaitOne()

        ' exit if we at end
        If replaytimestamp = 0 Then
            replayhandle.Set()
            Return
        End If

        ' if we are at end and wanting to move forward,
        ' reset the replayer back to the start
        If replaytimestamp > replaylasttimestamp AndAlso direction = 1 Then
            ' re-init all indexes
            For n = 0 To devicecount - 1
                videoreplayindices(n) = -1
                audioreplayindices(n) = -1
            Next
            replaytimestamp = replayfirsttimestamp
        End If

        ' if we are at start and wanting to move backward,
        ' reset the replayer back to the end
        If replaytimestamp < replayfirsttimestamp AndAlso direction = -1 Then
            For n = 0 To devicecount - 1
                videoreplayindices(n) = mainvideoindexsize(n)
                audioreplayindices(n) = mainaudioindexsize(n)
            Next
            replaytimestamp = replaylasttimestamp
        End If

        replaydirection = direction

        ' get the absolute and relative reference times
        resetreferencetimes()

        ' find the next sync frame for each device from the given timecode
        ' load the relevant video sample
        ' don't update progress bar

        synchronizevideo(replaytimestamp, -1, True)

        replayhandle.Set()

        If replaypaused Then
            replaypaused = False
            mediacontext = mediatimer.RegisterMediaInvoker2(Nothing, AddressOf mediainvoker, Nothing, True)
        End If
    End Sub

    Public Sub ChangeSpeed(numerator As Integer, denominator As Integer)
        replayhandle.WaitOne()
        replayspeednumerator = numerator
        replayspeeddenominator = denominator
        resetreferencetimes()
        replayhandle.Set()
    End Sub

    Public Sub Pause()
        replayhandle.WaitOne()
        If replaypaused Then
            replayhandle.Set()
        Else
            replaypaused = True
            replaywaitingforpause = False
            replayhandle.Set()

            mediatimer.UnregisterMediaInvoker2(mediacontext)
        End If
    End Sub

    Public Sub Reset()
        ' stop the timer if it exists if this isn't a single file load
        If clocktimer IsNot Nothing Then
            Pause()
            clocktimer.Stop()
        End If

        ' close the media file if it exists
        If mediastream IsNot Nothing Then
            safefileclose(mediastream)
            mediastream = Nothing
        End If

        deviceselectedindex = -1

        isfileloaded = False
    End Sub

    Public Function GetProgress() As Double
        replayhandle.WaitOne()

        Dim result As Double
        If replaytimestamp <= replayfirsttimestamp Then
            result = 0
        ElseIf replaytimestamp >= replaylasttimestamp Then
            result = 1
        Else
            result = CDbl(replaytimestamp - replayfirsttimestamp) / CDbl(replaylasttimestamp - replayfirsttimestamp)
        End If

        replayhandle.Set()

        Return result
    End Function

    Public Sub SeekProgress(progress As Double)
        replayhandle.WaitOne()
        Dim reftimestamp = CLng((replaylasttimestamp - replayfirsttimestamp) * progress) + replayfirsttimestamp

        If reftimestamp > replaylasttimestamp Then reftimestamp = replaylasttimestamp
        If reftimestamp < replayfirsttimestamp Then reftimestamp = replayfirsttimestamp

        seekcore(reftimestamp, -1)
        replayhandle.Set()
    End Sub

    Public Function SeekRelative(timestampoffset As Long) As Boolean
        replayhandle.WaitOne()

        If Math.Abs(timestampoffset) = 1 Then
            ' framestep mode

            ' skip when not paused
            If Not replaypaused Then
                replayhandle.Set()
                Return False
            End If

            ' skip when no device selected
            If deviceselectedindex = -1 Then
                replayhandle.Set()
                Return False
            End If

            replaydirection = Math.Sign(timestampoffset)

            ' find the next i i/p-frame going either direction
            ' update the video lookup index
            ' don't update progress bar

            If timestampoffset < 0 Then
                seekcore(deviceselectedindex, False)
            Else
                seekcore(deviceselectedindex, True)
            End If
        Else
            ' seek mode
            Dim reftimestamp = replaytimestamp + timestampoffset

            If reftimestamp > replaylasttimestamp Then reftimestamp = replaylasttimestamp
            If reftimestamp < replayfirsttimestamp Then reftimestamp = replayfirsttimestamp

            seekcore(reftimestamp, -1)
        End If

        replayhandle.Set()

        Return True
    End Function

    Public Function GetVideoPosition(index As Integer, videoindex As Integer, ByRef videosubtype As Short, ByRef videotimestamp As Long) As Long
        If videoindex > UBound(mainvideoprimaryindex(index)) Then Return -1
        videosubtype = mainvideosubtypeaxis(index)(videoindex)
        videotimestamp = mainvideotimeaxis1(index)(videoindex)
        Return mainvideoprimaryindex(index)(videoindex)
    End Function

    Public Function GetAudioPosition(index As Integer, audioindex As Integer, videotimestamp As Long, gaplimit As Integer) As Long
        If audioindex > UBound(mainaudioprimaryindex(index)) Then Return -1

        Dim result = mainaudioprimaryindex(index)(audioindex)
        If gaplimit > 0 AndAlso Math.Abs(mainaudiotimeaxis(index)(audioindex) - videotimestamp) \ 10000 > gaplimit Then
            result = -1
        End If

        Return result
    End Function

    Public Function GetVideoIndex(index As Integer, progress As Double, keyframe As Boolean, ByRef videosubtype As Short, ByRef videotimestamp As Long) As Integer
        Dim reftimestamp As Long
        Select Case progress
            Case 0
                reftimestamp = replayfirsttimestamp
            Case 1
                reftimestamp = replaylasttimestamp
            Case Else
                reftimestamp = CLng((replaylasttimestamp - replayfirsttimestamp) * progress) + replayfirsttimestamp
        End Select

        If reftimestamp > replaylasttimestamp Then reftimestamp = replaylasttimestamp
        If reftimestamp < replayfirsttimestamp Then reftimestamp = replayfirsttimestamp

        Dim foundindex = Array.BinarySearch(mainvideotimeaxis1(index), reftimestamp)

        If foundindex < 0 Then
            foundindex = (Not foundindex) - 1
        End If

        If foundindex < 0 Then
            foundindex = 0
        End If

        If foundindex >= mainvideoindexsize(index) Then
            foundindex = mainvideoindexsize(index) - 1
        End If

        ' newkeyfound is set to true if i(21)-frame
        ' is set to true if:
        '   the original keyfound is not of type (21)
        '   the next first (21)-frame is found
        Dim validkeyfound As Boolean = True
        ' if the original keyfound is not i(21)-frame
        ' then search back to the next first i(21)-frame
        ' if there is one
        If keyframe Then
            videosubtype = mainvideosubtypeaxis(index)(foundindex)
            If Not cCommon.IsKeyFrame(videosubtype) Then
                ' set to false so that if we exit out of the while loop
                ' then we haven't found a keyframe
                validkeyfound = False
                While foundindex > 0
                    ' move back to the previous frame
                    foundindex -= 1
                    videosubtype = mainvideosubtypeaxis(index)(foundindex)
                    ' if it is an i(21)-frame then we have found
                    ' a new valid keyframe at this index position
                    If cCommon.IsKeyFrame(videosubtype) Then
                        validkeyfound = True
                        Exit While
                    End If
                End While
            Else
                validkeyfound = True
            End If
        End If

        If validkeyfound Then
            ' set the subtype and timestamp values
            videosubtype = mainvideosubtypeaxis(index)(foundindex)
            videotimestamp = mainvideotimeaxis1(index)(foundindex)

            ' find the corresponding index to the keyfound array timestamp
            foundindex = mainvideosecondaryindex(index)(foundindex)
        Else
            ' else return as if not found
            foundindex = -1
        End If

        Return foundindex
    End Function

    Public Function GetAudioIndex(index As Integer, videoindex As Integer, videotimestamp As Long, gaplimit As Integer) As Integer
        ' try to find the next most closest valid audio sample offset for the given index

        Dim foundindex As Integer = -1
        For n = 0 To UBound(mainaudiosecondaryindex(index))
            If mainaudiosecondaryindex(index)(n) > videoindex Then
                foundindex = mainaudiosecondaryindex(index)(n)
                If gaplimit > 0 AndAlso Math.Abs(mainaudiotimeaxis(index)(n) - videotimestamp) \ 10000 > gaplimit Then foundindex = -1
                Exit For
            End If
        Next

        Return foundindex
    End Function

    Public Function GetLastIndex(index As Integer) As Integer
        Dim videolastindex As Integer = mainvideosecondaryindex(index).Length

        Dim audiolastindex As Integer = mainaudiosecondaryindex(index).Length

        Dim videoindex As Integer
        Dim audioindex As Integer

        If videolastindex > 0 Then videoindex = mainvideosecondaryindex(index)(videolastindex - 1)

        If audiolastindex > 0 Then audioindex = mainaudiosecondaryindex(index)(audiolastindex - 1)

        If videoindex < audioindex Then Return audioindex

        Return videoindex
    End Function

    Public Function GetSignatureOffset() As Long
        Return mainatsheader.signatureoffset
    End Function

    Public Function SelectDeviceContent(index As Integer) As Integer
        replayhandle.WaitOne()

        Dim internalindex = getinternalindex(index)
        deviceselectedindex = internalindex

        replayhandle.Set()

        Return internalindex
    End Function

    Public Function GetSelectedIndex() As Integer
        Return deviceselectedindex
    End Function

    Public Function GetSelectedDevice() As Short
        Dim result As Short = 0

        If deviceselectedindex > -1 AndAlso deviceindexdictionary.ContainsKey(deviceselectedindex) Then
            result = deviceindexdictionary(deviceselectedindex)
        End If

        Return result
    End Function

    Public Function GetDeviceInternalIndex(deviceid As Short) As Integer
        If deviceiddictionary.ContainsKey(deviceid) Then
            Return deviceiddictionary(deviceid)
        End If

        Return -1
    End Function

    Public Function GetDeviceReplayIndex(deviceid As Short) As Integer
        Return Array.IndexOf(mainatsheader.layoutdata, deviceid)
    End Function

    Public Function GetDetailDevice() As Integer
        If detailindex = -1 Then Return -1

        Return devicemap(detailindex)
    End Function

    Public Sub SetDetailDeviceContent(index As Integer)
        replayhandle.WaitOne()

        detailindex = getinternalindex(index)

        replayhandle.Set()
    End Sub

    Public Sub ResetDetailDeviceContent(sync As Boolean)
        replayhandle.WaitOne()
        Dim savedetailindex = detailindex
        detailindex = -1

        If sync Then seekcore(replaytimestamp, savedetailindex)

        replayhandle.Set()
    End Sub

    Public Sub SetSegment(firsttimestamp As Long, lasttimestamp As Long)
        replayfirsttimestamp = firsttimestamp
        replaylasttimestamp = lasttimestamp
    End Sub

    Public Sub ResetSegment()
        replayfirsttimestamp = replayinitialtimestamp
        replaylasttimestamp = replayfinaltimestamp
    End Sub

    Public Function GetDeviceCount() As Integer
        Return devicecount
    End Function

    Public Function GetReplayTimestamp() As Long
        replayhandle.WaitOne()

        Dim result As Long = replaytimestamp
        replayhandle.Set()

        Return result
    End Function

#End Region

#Region " Replay Private Functions "

    Private Sub safefileclose(targetstream As FileStream)
        Try
            targetstream.Close()
        Catch ex As Exception
            ' do nothing
        End Try
    End Sub

    Private Sub seekcore(timestamp As Long, skipindex As Integer)
        ' seek every device to the nearest iframe of the specified timestamp
        ' don't synchronise video as a callback will be initiated
        ' don't update progress bar

        Dim synchandles As New List(Of ManualResetEvent)(4)
        Dim foundindex As Integer
        Dim isiframe As Boolean

        For n = 0 To devicecount - 1
            If n <> skipindex AndAlso (detailindex <= -1 OrElse deviceselectedindex = n) Then
                ' if the original keyfound is not i(21)-frame
                ' then search forward to the next first i(21)-frame
                ' if there is one
                foundindex = Array.BinarySearch(mainvideotimeaxis1(n), timestamp)

                If foundindex < 0 Then
                    foundindex = (Not foundindex) - 1
                End If

                If foundindex < 0 Then
                    foundindex = 0
                End If

                If foundindex >= mainvideoindexsize(n) Then
                    foundindex = mainvideoindexsize(n) - 1
                End If

                ' newkeyfound is set to true if i(21)-frame
                ' is set to true if:
                '   the original keyfound is not of type (21)
                '   the next first (21)-frame is found
                If Not cCommon.IsKeyFrame(mainvideosubtypeaxis(n)(foundindex)) Then
                    ' set to false so that if we exit out of the while loop
                    ' then we haven't found a keyframe
                    isiframe = False
                    While foundindex < mainvideoindexsize(n) - 1
                        ' move to the next frame
                        foundindex += 1
                        ' if it is an i(21)-frame then we have found
                        ' a new valid keyframe at this index position
                        If cCommon.IsKeyFrame(mainvideosubtypeaxis(n)(foundindex)) Then
                            isiframe = True
                            Exit While
                        End If
                    End While
                Else
                    ' just copy the existing value from keyfound to newkeyfound
                    isiframe = True
                End If

                ' set the found index
                videoreplayindices(n) = foundindex

                ' if audio is present, find nearest timemarker

                If replayaudio(n) Then
                    foundindex = Array.BinarySearch(mainaudiotimeaxis(n), timestamp)
                    If foundindex < 0 Then foundindex = (Not foundindex) - 1
                    If foundindex < 0 Then foundindex = 0
                    If foundindex >= mainaudioindexsize(n) Then foundindex = mainaudioindexsize(n) - 1

                    ' set the found index
                    audioreplayindices(n) = foundindex
                End If

                ' find the next keyframe for that device requesting a load

                If isiframe Then
                    asyncwaithandles(n).Reset()
                    synchandles.Add(asyncwaithandles(n))

                    loadvideosample2(n, asyncwaithandles(n))
                End If
            End If
        Next

        ' wait for all the handles to finish
        If synchandles.Count > 0 Then waitall(synchandles.ToArray())

        replaytimestamp = timestamp

        ' set the base times so timing is in synch with mediacontext timer
        resetreferencetimes()
    End Sub

    Private Sub seekcore(index As Integer, framestep As Boolean)
        Dim subtype As Short
        Dim synchandle As New ManualResetEvent(False)

        Dim newindex As Integer = videoreplayindices(index)
        If framestep Then
            ' if last index increment start looking for new i(21) or p(30) frame
            ' if a new i(21) or p(30) frame found then look for ip(31) frame
            ' if a new ip(31) frame found then look for next p(30) or i(21) frame
            ' if a new p(30) or i(21) frame found then proceed to framestep routine
            If replaympegstatus(index) = 0 AndAlso videoloadindices(index) > -1 AndAlso newindex = videoloadindices(index) Then
                Dim lastsubtype As Short = mainvideosubtypeaxis(index)(videoloadindices(index))
                If cCommon.IsKeyFrame(lastsubtype) Then
                    replaylastisamplesubtype(index) = lastsubtype
                    Select Case lastsubtype
                        Case SAMPLESUBTYPE.KeyFrame, SAMPLESUBTYPE.PredictFrame, SAMPLESUBTYPE.I_Frame
                            replaympegstatus(index) = 1
                    End Select
                End If
            End If

            Do
                ' step forward looking for the next p(30) or i(21) frame
                ' next pending p or i(21) frame loaded as leading sample
                If newindex >= mainvideoindexsize(index) - 1 Then
                    videoreplayindices(index) = newindex

                    Exit Sub
                End If

                newindex += 1

                subtype = mainvideosubtypeaxis(index)(newindex)
                If cCommon.IsKeyFrame(subtype) Then
                    replaylastisamplesubtype(index) = subtype
                    Select Case subtype
                        Case SAMPLESUBTYPE.KeyFrame, SAMPLESUBTYPE.PredictFrame, SAMPLESUBTYPE.I_Frame
                            replaympegstatus(index) = 1
                    End Select

                    Exit Do
                End If

                ' try to look for a clock pulse once keyframe found, if there is any
                If replaympegstatus(index) = 1 Then
                    If subtype = SAMPLESUBTYPE.TimeSync Then
                        If replaylastisamplesubtype(index) = SAMPLESUBTYPE.KeyFrame Then
                            Exit Do
                        End If
                    ElseIf subtype = SAMPLESUBTYPE.LowFrameTimeSync Then
                        If replaylastisamplesubtype(index) = SAMPLESUBTYPE.PredictFrame Then
                            Exit Do
                        End If
                    ElseIf subtype = SAMPLESUBTYPE.IndepFrame Then
                        If replaylastisamplesubtype(index) = SAMPLESUBTYPE.I_Frame Then
                            Exit Do
                        End If
                    End If
                End If
            Loop
        Else
            ' step backwards until the next single i(21) frame 
            ' next pending i(21) frame loaded as leading sample
            ' reset last frame status
            replaympegstatus(index) = 0

            Do
                If newindex <= 0 Then
                    videoreplayindices(index) = newindex

                    Exit Sub
                End If

                newindex -= 1

                subtype = mainvideosubtypeaxis(index)(newindex)
            Loop Until cCommon.IsKeyFrame(subtype)
        End If

        ' load the video sample, don't synch to the clocktimer
        videoreplayindices(index) = newindex
        replaytimestamp = mainvideotimeaxis1(index)(videoreplayindices(index))
        loadvideosample2(index, synchandle)

        synchandle.WaitOne()
        synchronizevideo(replaytimestamp, index, False)
    End Sub

    Private Sub resetreferencetimes()
        ' set the absolute/relative reference times
        referenceabsolutetimestamp = replaytimestamp
        referencerelativetimestamp = CLng(replaytimer.GetTimeGetTime()) * 10000
        replaytimeoverflow = 0
    End Sub

    Private Function getrelativetimestamp() As Long
        Dim result = replaytimeoverflow * MAXDWORDSTAMP + CLng(replaytimer.GetTimeGetTime()) * 10000

        If result < referencerelativetimestamp Then
            replaytimeoverflow += 1
            result = result + MAXDWORDSTAMP
        End If

        Return result
    End Function

    Private Sub mediainvoker()
        ' callback process
        ' if paused, ignore
        ' increment timestamp
        ' if timestamp found next video image, then request video image load

        replayhandle.WaitOne()
        If replaypaused OrElse replaywaitingforpause Then
            replayhandle.Set()
            Exit Sub
        End If

        ' get the relative timestamp in 100s of ns
        Dim currentrelativetimestamp = getrelativetimestamp()

        ' get the media timestamp and set the pause reason if the timestamp is out of bounds
        replaytimestamp = referenceabsolutetimestamp + replaydirection * ((currentrelativetimestamp - referencerelativetimestamp) * replayspeednumerator) \ replayspeeddenominator

        Dim pausereason As Integer
        If replaydirection = -1 AndAlso replaytimestamp < replayfirsttimestamp Then pausereason = -1
        If replaydirection = 1 AndAlso replaytimestamp > replaylasttimestamp Then pausereason = 1

        ' synchronize video and audio media

        ' find the next keyframe for that device requesting a load
        ' load the relevant video sample
        ' do update progress bar

        synchronizevideo(replaytimestamp, -1, True) ' True = usesmoothingoptimization
        synchronizeaudio(replaytimestamp)

        If pausereason <> 0 Then
            replaywaitingforpause = True
        End If

        replayhandle.Set()

        If pausereason <> 0 Then
            RaiseEvent Paused(pausereason)
        End If
    End Sub

    Private Sub synchronizevideo(timestamp As Long, skipindex As Integer, usesmoothingoptimization As Boolean)
        ' check current iframe index serial for each device
        ' if pointed at nowindex then break out of loop and load index
        ' if pointed at the end of index then break out of look and load index
        ' check if it's time code is less than or equal to replaytimestamp and not zero for forwards, or greater or equal for backwards
        ' if it is, load the corresponding image
        ' otherwise increment/decrement iframe pointer and recheck the data

        Dim newindex As Integer

        Dim subtype As Short
        Dim synchandles As New List(Of ManualResetEvent)(4)
        Dim autoskiptimestamp As Long

        For n = 0 To devicecount - 1
            If n <> skipindex AndAlso (detailindex <= -1 OrElse deviceselectedindex = n) Then
                ' figure out if want to move to the next frame or previous frame
                ' if next frame is not downcast to by the smoother then
                '    if reached end of last keyframe
                '    0.001% of the time these checks will not be effective as
                '    the request will be met before the device is free to do any
                '    processing on it .... not the end of the world at all.

                newindex = videoreplayindices(n)

                ' go forward until the end of the video or the next frame is in the future
                ' load the video image if the next frame is a keyframe
                If replaydirection = 1 Then
                    If newindex = -1 Then newindex = 0
                    Do
                        If newindex = mainvideoindexsize(n) Then
                            videoreplayindices(n) = newindex

                            Exit Do
                        Else
                            If mainvideotimeaxis1(n)(newindex) >= timestamp Then
                                subtype = mainvideosubtypeaxis(n)(newindex)

                                If cCommon.IsKeyFrame(subtype) Then
                                    replaylastisamplesubtype(n) = subtype
                                    Select Case subtype
                                        Case SAMPLESUBTYPE.KeyFrame, SAMPLESUBTYPE.PredictFrame, SAMPLESUBTYPE.I_Frame
                                            replaympegstatus(n) = 1
                                    End Select

                                    Exit Do
                                End If

                                If replaympegstatus(n) = 1 Then
                                    ' try to look for a clock pulse once keyframe found, if there is any
                                    If subtype = SAMPLESUBTYPE.TimeSync Then
                                        If replaylastisamplesubtype(n) = SAMPLESUBTYPE.KeyFrame Then
                                            Exit Do
                                        End If
                                    ElseIf subtype = SAMPLESUBTYPE.LowFrameTimeSync Then
                                        If replaylastisamplesubtype(n) = SAMPLESUBTYPE.PredictFrame Then
                                            Exit Do
                                        End If
                                    ElseIf subtype = SAMPLESUBTYPE.IndepFrame Then
                                        If replaylastisamplesubtype(n) = SAMPLESUBTYPE.I_Frame Then
                                            Exit Do
                                        End If
                                    End If
                                End If
                            End If

                            newindex += 1
                            If newindex - videoreplayindices(n) > 1 Then
                                replaympegstatus(n) = 0
                            End If
                        End If
                        ' continue if not using smoothing optimization or if playspd is not 1 or iframestatus is not keyframe found
                    Loop While Not usesmoothingoptimization OrElse replayspeednumerator <> 1 OrElse replayspeeddenominator <> 1 OrElse replaympegstatus(n) <> 1

                    If newindex = mainvideoindexsize(n) Then
                        videoreplayindices(n) = newindex

                        Continue For
                    End If
                End If

                ' go back to the last keyframe
                If replaydirection = -1 Then
                    replaympegstatus(n) = 0
                    If newindex = mainvideoindexsize(n) Then newindex = mainvideoindexsize(n) - 1

                    Do
                        If newindex = -1 Then
                            videoreplayindices(n) = newindex

                            Exit Do
                        Else
                            If mainvideotimeaxis1(n)(newindex) <= timestamp Then
                                subtype = mainvideosubtypeaxis(n)(newindex)

                                If cCommon.IsKeyFrame(subtype) Then
                                    Exit Do
                                End If
                            End If

                            newindex -= 1
                        End If
                    Loop
                End If

                If newindex = videoreplayindices(n) Then
                    Continue For
                End If

                ' find the next keyframe for that device requesting a load

                ' set the found index

                videoreplayindices(n) = newindex

                asyncwaithandles(n).Reset()
                synchandles.Add(asyncwaithandles(n))

                loadvideosample2(n, asyncwaithandles(n))
            End If
        Next

        ' wait for all the handles to finish
        If synchandles.Count > 0 Then waitall(synchandles.ToArray())

        ' if skip size exceeds allowable gap limit then skip every device to the leading device's
        '   next new keyframe timestamp

        If skipindex = -1 AndAlso autoskipproperty AndAlso deviceselectedindex > -1 AndAlso videoreplayindices(deviceselectedindex) > -1 AndAlso videoreplayindices(deviceselectedindex) <= UBound(mainvideotimeaxis1(deviceselectedindex)) Then
            autoskiptimestamp = mainvideotimeaxis1(deviceselectedindex)(videoreplayindices(deviceselectedindex))
            If Math.Abs(autoskiptimestamp - timestamp) >= AUTOSKIPVALUE Then
                ' autoskip to video
                seekcore(autoskiptimestamp, -1)
            End If
        End If
    End Sub

    Private Sub loadvideosample2(index As Integer, donehandle As ManualResetEvent)
        ' read the required number of bytes from mediastream at position of index
        ' create a video sample object
        ' raise the video sample event

        Dim samplesize = mainvideosizeaxis(index)(videoreplayindices(index))

        Dim mediabuffer(samplesize - 1) As Byte

        Dim bytesread As Integer
        Try
            mediastream.Seek(mainvideoprimaryindex(index)(videoreplayindices(index)), SeekOrigin.Begin)
            bytesread = mediastream.Read(mediabuffer, 0, samplesize)
        Catch ex As Exception
            bytesread = 0
        End Try

        If bytesread < samplesize Then
            donehandle.Set()   ' unblock waiting for asyncdone
            Exit Sub
        End If

        ' set the new load index
        videoloadindices(index) = videoreplayindices(index)

        ' dispatch the video sample
        presenttimestamp = mainvideotimeaxis2(index)(videoreplayindices(index))

        Dim sample As MediaSample = MediaSample.FromData(mediabuffer, 1)

        If sample IsNot Nothing Then
            RaiseEvent VideoSample(devicemap(index), sample, donehandle)
        Else
            donehandle.Set() ' unblock waiting for asyncdone
        End If
    End Sub

    Private Sub synchronizeaudio(timestamp As Long)
        ' move the audio index pointer forwards until the next frame is past the current replay timestamp
        ' found audio sample is new audio index

        Dim newindex As Integer
        Dim samplesize As Integer
        Dim audioreset As Integer

        For n = 0 To devicecount - 1
            If Not replayaudio(n) Then Continue For
            If detailindex > -1 AndAlso deviceselectedindex <> n Then Continue For

            If Not mainaudiosynced(n) Then
                ' first sync, force audio sample from start of new file
                mainaudiosynced(n) = True

                Dim foundindex = Array.BinarySearch(mainaudiotimeaxis(n), timestamp)

                If foundindex < 0 Then
                    foundindex = (Not foundindex) - 1
                End If

                If foundindex < 0 Then
                    foundindex = 0
                End If

                If foundindex >= mainaudioindexsize(n) Then
                    foundindex = mainaudioindexsize(n) - 1
                End If

                audioreplayindices(n) = foundindex
                Continue For
            End If

            newindex = audioreplayindices(n)

            ' go forward
            If replaydirection = 1 Then
                If newindex = -1 Then newindex = 0

                Dim audiogap As Long

                Do
                    If newindex = mainaudioindexsize(n) Then
                        audioreplayindices(n) = newindex

                        Exit Do
                    Else
                        ' test for a gap and play as much as possible to fill the gap only if the device is the master one!
                        If newindex > audioreplayindices(n) AndAlso replayspeednumerator = 1 AndAlso replayspeeddenominator = 1 AndAlso n = deviceselectedindex Then
                            samplesize = mainaudiosizeaxis(n)(newindex)

                            Dim mediabuffer(samplesize - 1) As Byte

                            Dim bytesread As Integer
                            Try
                                mediastream.Seek(mainaudioprimaryindex(n)(newindex), SeekOrigin.Begin)
                                bytesread = mediastream.Read(mediabuffer, 0, samplesize)
                            Catch ex As Exception
                                Continue For
                            End Try

                            If bytesread = samplesize Then
                                Dim sample = MediaSample.FromData(mediabuffer, 0)

                                If sample IsNot Nothing Then
                                    audiogap = timestamp - sample.absolutetimestamp

                                    ' audioreset true = -1, undefined = 0, false = 1
                                    If audioreset = 0 Then
                                        audioreset = If(audiogap > AUDIORESETINTERVAL, 1, -1)
                                    End If

                                    If audioreset = -1 Then
                                        RaiseEvent AudioSample(devicemap(deviceselectedindex), sample)
                                    End If
                                End If
                            End If
                        End If

                        If mainaudiotimeaxis(n)(newindex) < timestamp Then
                            newindex += 1
                        Else
                            Exit Do
                        End If
                    End If
                Loop
            End If

            ' go backwards
            If replaydirection = -1 Then
                ' if next frame is in the past then do nothing to the samples as
                ' this is handled elsewhere

                If newindex = mainaudioindexsize(n) Then newindex = mainaudioindexsize(n) - 1

                Do
                    If newindex = -1 Then
                        audioreplayindices(n) = newindex

                        Exit Do
                    Else
                        If mainaudiotimeaxis(n)(newindex) <= timestamp Then
                            Exit Do
                        Else
                            newindex -= 1
                        End If
                    End If
                Loop
            End If

            audioreplayindices(n) = newindex
        Next
    End Sub

    Private Sub clocktimerelapsedhandler(sender As Object, e As ElapsedEventArgs)
        ' update the progress bar
        ' update the clock

        Dim replaystamp As Long = System.Threading.Interlocked.Read(replaytimestamp)
        Dim presentstamp As Long = System.Threading.Interlocked.Read(presenttimestamp)

        If replaystamp < replayfirsttimestamp Then replaystamp = replayfirsttimestamp
        If replaystamp > replaylasttimestamp Then replaystamp = replaylasttimestamp

        Dim replaytime = DateTime.FromFileTimeUtc(replaystamp).ToLocalTime
        Dim presentationtime As DateTime

        If presentstamp >= 0 Then
            presentationtime = FAKEPRESENTATIONTIME
        Else
            presentstamp = presentstamp * -1

            If presentstamp < presentfirsttimestamp Then presentstamp = presentfirsttimestamp
            If presentstamp > presentlasttimestamp Then presentstamp = presentlasttimestamp

            If presentstamp <= 0 Then
                presentationtime = FAKEPRESENTATIONTIME
            Else
                presentationtime = DateTime.FromFileTimeUtc(presentstamp).ToLocalTime
            End If
        End If

        Dim progress As Integer
        If replaylasttimestamp = replayfirsttimestamp Then progress = 10000 Else progress = CInt(10000 * (replaystamp - replayfirsttimestamp) / (replaylasttimestamp - replayfirsttimestamp))

        RaiseEvent SyncClock(replaystamp, replaytime, presentationtime, progress)
    End Sub

    Private Sub safestreamclose(targetstream As Stream)
        If targetstream IsNot Nothing Then Try : targetstream.Close() : Catch : End Try
    End Sub

    Private Function parselayoutdata(layoutdata As Byte()) As Integer
        Dim lastindex As Integer

        For n = 0 To 15
            Dim value As Short = BitConverter.ToInt16(layoutdata, n * 2)

            If value < 0 OrElse value > 1999 Then value = 0

            mainatsheader.layoutdata(n) = value

            If value > 0 Then
                lastindex = n + 1
            End If
        Next

        Select Case lastindex
            Case 0
                Return 0
            Case 1
                Return 1
            Case Is <= 4
                Return 4
            Case Is <= 6
                Return 6
            Case Is <= 8
                Return 8
            Case Is <= 9
                Return 9
            Case Is <= 12
                Return 12
            Case Else
                Return 16
        End Select
    End Function

    Private Function getinternalindex(index As Integer) As Integer
        Dim result = -1
        For n = 0 To UBound(devicemap)
            If devicemap(n) = index Then
                result = n
                Exit For
            End If
        Next

        Return result
    End Function

    Private Sub waitall(waithandles As ManualResetEvent())
        For Each handle In waithandles
            handle.WaitOne()
        Next
    End Sub

#End Region

End Class
