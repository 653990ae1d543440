' Converts a recorded media file, made of records that each start with a 28-byte header, into a
' fragmented MP4 file on a background thread. Export opens both files, checks that the first video
' record is a key frame and writes the MP4 header fragment built from it. It then starts
' exportthreadwork, which walks the records, writes a data fragment for each one and reports
' progress and the outcome through events. readsample serves both stages and moves the caller's
' position past each record it reads. The streams, sink and decryptor are fields shared by Export
' and the worker, and are closed when either one finishes.
Imports System.IO
Imports System.Threading
Imports atscommon
Imports atscomm
Imports pelbera

Public Class MP4Writer

    ''' <summary>
    ''' Raised on the export thread, so handlers run there. The value runs from 0 to 1000 and is
    ''' raised only when it grows.
    ''' </summary>
    Public Event ExportProgress(promiles As Integer)
    ''' <summary>
    ''' -1 means cancelled. 0 means the reading stopped exactly at the end position. -2 covers every
    ''' other stop, so a handler learns the outcome only through this event.
    ''' </summary>
    Public Event ExportResult(result As Integer)

    Private mediastream As FileStream
    Private targetstream As FileStream
    Private exportdeviceid As Int16
    Private exportfirstvideoposition As Long
    Private exportfirstaudioposition As Long
    Private exportsignatureoffset As Long
    Private exportincludeaudio As Boolean
    Private exportpromiles As Integer
    Private exportthread As Thread
    ''' <summary>
    ''' Signalled by CancelExport and polled once for each record in the worker loop.
    ''' </summary>
    Private exportbreakhandle As New ManualResetEvent(False)
    Private decryptor As MainCrypt
    Private mp4sink As MediaMP4Sink


    ''' <summary>
    ''' The decryptor is built only when the 128-bit key is non-empty. Without it, any encrypted
    ''' record makes readsample return Nothing, which ends the export.
    ''' </summary>
    Public Sub New(decryptkey128 As Byte(), decryptkey192 As Byte(), decryptkey256 As Byte())

        If decryptkey128.Length > 0 Then
            decryptor = New MainCrypt(decryptkey128, decryptkey192, decryptkey256)
        End If

    End Sub

    ''' <summary>
    ''' Returns -1 when the input is missing or cannot be opened, and -2 for target, first-sample,
    ''' header or write failures. Returns 0 only once the worker thread has started.
    ''' </summary>
    Public Function Export(deviceid As Short, input As String, firstvideoposition As Long, firstaudioposition As Long, signatureoffset As Long, targetfilename As String, includeaudio As Boolean) As Integer

        Dim fileopencomplete As Boolean
        Dim firstvideosample, firstaudiosample As MediaSample
        Dim fileheader As Byte()

        If Not File.Exists(input) Then
            If decryptor IsNot Nothing Then decryptor.Close()
            Return -1
        End If

        Try
            mediastream = New FileStream(input, FileMode.Open, FileAccess.Read, FileShare.Read)
        Catch ex As Exception
            ' Set to True when an open fails, despite its name.
            fileopencomplete = True
        End Try
        If fileopencomplete Then
            If decryptor IsNot Nothing Then decryptor.Close()
            Return -1
        End If

        Try
            targetstream = New FileStream(targetfilename, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
        Catch ex As Exception
            fileopencomplete = True
        End Try
        If fileopencomplete Then
            closestreams()
            If decryptor IsNot Nothing Then decryptor.Close()
            Return -2
        End If

        ' These are stored before readsample moves the ByRef firstvideoposition. The worker
        ' therefore starts again at the first video record and writes it as a data fragment after
        ' the header.
        exportdeviceid = deviceid
        exportfirstvideoposition = firstvideoposition
        exportfirstaudioposition = firstaudioposition
        exportsignatureoffset = signatureoffset
        exportincludeaudio = includeaudio

        firstvideosample = readsample(mediastream, firstvideoposition)
        If firstvideosample Is Nothing Then
            closestreams()
            safefiledelete(targetfilename)
            If decryptor IsNot Nothing Then decryptor.Close()
            Return -2
        End If
        If firstvideosample.mediatype <> SAMPLEMEDIATYPE.Video OrElse (Not firstvideosample.videokeyframe) Then
            closestreams()
            safefiledelete(targetfilename)
            If decryptor IsNot Nothing Then decryptor.Close()
            Return -2
        End If

        firstaudiosample = Nothing
        If firstvideosample Is Nothing Then
            closestreams()
            safefiledelete(targetfilename)
            If decryptor IsNot Nothing Then decryptor.Close()
            Return -2
        Else
            ' Audio is optional. A negative position or includeaudio set to False passes Nothing
            ' to the header builder.
            If includeaudio AndAlso firstaudioposition > -1 Then firstaudiosample = readsample(mediastream, firstaudioposition)
            mp4sink = New MediaMP4Sink(MP4SINKMODES.StreamedFragments)
            fileheader = mp4sink.GetMediaHeaderFragment(firstvideosample, firstaudiosample)
            If fileheader Is Nothing Then
                closestreams()
                safefiledelete(targetfilename)
                If decryptor IsNot Nothing Then decryptor.Close()
                Return -2
            End If
            Try
                targetstream.Write(fileheader, 0, fileheader.Length)
            Catch ex As Exception
                closestreams()
                safefiledelete(targetfilename)
                If decryptor IsNot Nothing Then decryptor.Close()
                Return -2
            End Try
        End If

        ' Cleared so that an earlier cancel does not stop this run at once.
        exportbreakhandle.Reset()
        exportpromiles = 0
        exportthread = New Thread(AddressOf exportthreadwork)
        exportthread.Start()

        Return 0

    End Function

    Public Sub CancelExport()

        exportbreakhandle.Set()
        If exportthread IsNot Nothing Then exportthread.Join()

    End Sub

    Private Sub exportthreadwork()

        Dim result As Integer
        Dim position As Long
        Dim buffersizes(27) As Byte
        Dim datafragment As Byte()
        Dim endposition As Long

        position = exportfirstvideoposition
        Try
            endposition = mediastream.Length
        Catch ex As Exception
            GoTo complete
        End Try
        ' A positive signature offset replaces the file length as the end. That end is used both
        ' for progress and for the success check at the end.
        If exportsignatureoffset > 0 Then endposition = exportsignatureoffset
        ' Asked once. When it is False, audio records are passed over but still count toward
        ' progress.
        Dim canaudio = mp4sink.CanAcceptAudio()

        Do
            If exportbreakhandle.WaitOne(0, False) Then
                result = -1
                Exit Do
            End If
            Dim samp = readsample(mediastream, position)
            ' Nothing ends the loop and leaves position at the start of the record that failed.
            If samp Is Nothing Then Exit Do
            Dim sampbuf = samp.samplebuffer
            Dim playindex As Byte = 0
            Dim playcount As Integer = 0
            ' Records that IsSpecialHeader accepts produce no output, but progress is still
            ' updated past them.
            Dim isspecialheader = MediaSample.IsSpecialHeader(sampbuf, playindex, playcount)
            If (Not isspecialheader) Then
                If exportincludeaudio OrElse samp.mediatype <> SAMPLEMEDIATYPE.Audio Then
                    If samp.mediatype = SAMPLEMEDIATYPE.Video Then
                        datafragment = mp4sink.GetVideoDataFragment(samp, 0, -1, -1)
                    Else
                        If Not canaudio Then
                            GoTo updateprogress
                        End If
                        datafragment = mp4sink.GetAudioDataFragment(samp, 0, -1, -1)
                    End If
                    ' A Nothing fragment stops the export with result still 0. The final position
                    ' check then usually turns it into -2.
                    If datafragment Is Nothing Then Exit Do
                    ' An empty fragment goes on to the next record without a progress update.
                    If datafragment.Length = 0 Then Continue Do
                    Try
                        targetstream.Write(datafragment, 0, datafragment.Length)
                    Catch ex As Exception
                        Exit Do
                    End Try
                End If
            End If
updateprogress:
            ' For example, position 5,000 with endposition 20,000 gives 5,000 * 1000 / 20,000 =
            ' 250.
            Dim newpromiles = CInt(position * 1000 / endposition)
            If newpromiles > 1000 Then newpromiles = 1000
            If newpromiles > exportpromiles Then
                exportpromiles = newpromiles
                RaiseEvent ExportProgress(exportpromiles)
            End If
        Loop

        ' Writes what the sink still holds after the last sample. A write error here turns a run
        ' that was not cancelled into a failure.
        datafragment = mp4sink.FlushVideoDataFragment()
        If datafragment IsNot Nothing Then
            Try
                targetstream.Write(datafragment, 0, datafragment.Length)
            Catch ex As Exception
                If result = 0 Then result = -2
            End Try
        End If
        datafragment = mp4sink.FlushAudioDataFragment()
        If datafragment IsNot Nothing Then
            Try
                targetstream.Write(datafragment, 0, datafragment.Length)
            Catch ex As Exception
                If result = 0 Then result = -2
            End Try
        End If
complete:
        closestreams()
        ' A run that was not cancelled and had no flush error succeeds only if the last read ended
        ' exactly at endposition. For example, if it ended at 19,972 of 20,000, the result is -2.
        If result = 0 Then result = If(position = endposition, 0, -2)
        ' The decryptor is closed after each run, the same as on every failed path in Export.
        If decryptor IsNot Nothing Then decryptor.Close()
        RaiseEvent ExportResult(result)

    End Sub

    Private Sub safefileclose(filestream As FileStream)

        If filestream IsNot Nothing Then
            Try
                filestream.Close()
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Closes any Stream and ignores errors from Close.
    ''' </summary>
    Private Sub safestreamclose(stream As Stream)

        If stream IsNot Nothing Then
            Try
                stream.Close()
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Reads one record starting at position. On success it moves position to the start of the next
    ''' record. It returns Nothing on any read, parse or decrypt failure, and position is then left
    ''' as it was.
    ''' </summary>
    Private Function readsample(datastream As FileStream, ByRef position As Long) As MediaSample

        Dim samplebytes(27) As Byte
        Dim readbytes As Integer
        Dim sample As MediaSample

        Try
            datastream.Seek(position, SeekOrigin.Begin)
            readbytes = datastream.Read(samplebytes, 0, 28)
        Catch ex As Exception
            Return Nothing
        End Try

        If readbytes < 28 Then Return Nothing
        ' The header gives encryptsize as the whole record length, including these 28 bytes. The
        ' rest of the record is read into the sample buffer at offset 28.
        sample = MediaSample.FromHeader(samplebytes, SAMPLEMEDIATYPE.Unknown, True, True)
        If sample Is Nothing Then Return Nothing

        If exportdeviceid > 0 Then
            ' When a device filter is set, records from other devices and Position records are
            ' skipped whole. Position jumps by encryptsize, and MediaSample.Zero() is returned so
            ' the caller keeps looping instead of stopping.
            If exportdeviceid <> sample.deviceid OrElse sample.mediatype = SAMPLEMEDIATYPE.Position Then
                position += sample.encryptsize
                Return MediaSample.Zero()
            End If
        End If

        Try
            readbytes = datastream.Read(sample.samplebuffer, 28, sample.encryptsize - 28)
        Catch ex As Exception
            readbytes = 0
        End Try
        If readbytes < sample.encryptsize - 28 Then Return Nothing

        ' After decryption the buffer is swapped for the plain data, and encryptsize is set to
        ' datasize so later code sees an unencrypted sample.
        If sample.encryptionstatus > 0 Then
            If decryptor Is Nothing Then Return Nothing
            Dim decrypted = decryptor.DecryptSampleData(sample.samplebuffer, sample.encryptsize, sample.datasize)
            If decrypted Is Nothing Then Return Nothing
            sample.encryptionstatus = 0
            sample.encryptsize = sample.datasize
            sample.samplebuffer = decrypted
        End If

        Try
            ' The stream position now sits just past this record's encrypted bytes, which is where
            ' the next record begins.
            position = datastream.Position
        Catch ex As Exception
            Return Nothing
        End Try

        Return sample

    End Function

    Private Sub closestreams()

        safefileclose(mediastream)
        safefileclose(targetstream)

    End Sub

    ''' <summary>
    ''' Used to remove a partly written target. Errors are ignored, so a file that cannot be deleted
    ''' stays on disk.
    ''' </summary>
    Private Sub safefiledelete(path As String)

        Try
            File.Delete(path)
        Catch ex As Exception
        End Try

    End Sub

End Class
