Imports System.IO
Imports System.Security
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading
Imports atscomm
Imports atscommon

Public Class ATSWriter

#Region "attributes"

    ''' <summary>
    ''' Raised from the export worker thread, not the caller's thread, with progress in thousandths
    ''' (0 to 1000) of the requested index range.
    ''' </summary>
    Public Event ExportProgress(promiles As Integer)
    ''' <summary>
    ''' Raised once at the end of each export, on the worker thread: 0 when every index in the range
    ''' was handled, -1 when cancelled, and -2 on a header write failure or when the loop stopped
    ''' early.
    ''' </summary>
    Public Event ExportResult(result As Integer)

    ''' <summary>
    ''' Fixed header layout: bytes 0-2 are constant, byte 3 holds flags, bytes 4-7 hold the Int32
    ''' sample count patched in at the end, and bytes 8-15 hold the Int64 offset of an appended
    ''' signature (0 while unsigned).
    ''' </summary>
    Private Const ATSHEADERSIZE As Integer = 16
    Private Const INDEXEXTENSION = ".dax"
    Private Const MEDIAEXTENSION = ".dat"

    Private indexstream As FileStream
    Private mediastream As FileStream
    Private targetstream As FileStream
    ''' <summary>
    ''' Counts samples written by WriteSample since the last CreateFile; the export worker keeps its
    ''' own local counter instead.
    ''' </summary>
    Private writecounter As Integer

    Private exportfirstindex As Integer
    Private exportlastindex As Integer
    Private exportincludeaudio As Boolean
    Private exportdewarpinfodata As Byte()
    Private exportpromiles As Integer
    Private exportthread As Thread
    ''' <summary>
    ''' Cancellation flag that the export worker polls before each index; Export resets it and
    ''' CancelExport sets it.
    ''' </summary>
    Private exportbreakhandle As New ManualResetEvent(False)

    Private decryptor As cCrypt
    Private encryptor As cCrypt
    ''' <summary>
    ''' Status code passed to every EncryptSampleData call; it stays 0 when no encryption key is
    ''' given.
    ''' </summary>
    Private mainencryptionstatus As Integer

#End Region

#Region "methods"

    ''' <summary>
    ''' Both decryptkey128 and encryptkey must be non-Nothing because UBound is called on them, and
    ''' an empty array (UBound -1) turns that direction off. Status 1 and 2 both put the key in the
    ''' first slot, 3 in the second and 4 in the third.
    ''' </summary>
    Public Sub New(decryptkey128 As Byte(), decryptkey192 As Byte(), decryptkey256 As Byte(), encryptkey As Byte(), status As Integer)

        If UBound(decryptkey128) > -1 Then decryptor = New cCrypt(decryptkey128, decryptkey192, decryptkey256, False)
        If UBound(encryptkey) > -1 Then
            Select Case status
                Case 2 : encryptor = New cCrypt(encryptkey, Nothing, Nothing, True)
                Case 3 : encryptor = New cCrypt(Nothing, encryptkey, Nothing, True)
                Case 4 : encryptor = New cCrypt(Nothing, Nothing, encryptkey, True)
                Case 1 : encryptor = New cCrypt(encryptkey, Nothing, Nothing, True)
            End Select
            mainencryptionstatus = status
        End If

    End Sub

    ''' <summary>
    ''' Returns 0 on success and -1 if the folder or file cannot be created or any header part fails
    ''' to write, closing the target on a write failure. WriteSample calls and then CloseFile must
    ''' follow.
    ''' </summary>
    Public Function CreateFile(createfolder As String, fullpath As String, multiplemode As Integer, layout As Byte(), dewarpinfodata As Byte()) As Integer

        Dim header As Byte()

        writecounter = 0

        If createfolder <> "" Then
            If Directory.Exists(createfolder) = False Then
                Try
                    Directory.CreateDirectory(createfolder)
                Catch ex As Exception
                    Return -1
                End Try
            End If
        End If

        Try
            targetstream = New FileStream(fullpath, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
        Catch ex As Exception
            Return -1
        End Try

        ReDim header(ATSHEADERSIZE - 1)
        header(0) = &HA
        header(1) = &HA
        header(2) = &HA
        ' Byte 3 carries flags: &HB or &HC picks unencrypted or encrypted output, and then &H10,
        ' &H20 and &H40 are ORed in. For example, encrypted output with dewarp data in mode 1
        ' gives &HC Or &H10 Or &H20 = &H3C.
        If encryptor Is Nothing Then
            header(3) = &HB
        Else
            header(3) = &HC
        End If
        If multiplemode = 1 Then
            header(3) = header(3) Or &H10
        End If
        If dewarpinfodata IsNot Nothing Then
            header(3) = header(3) Or &H20
        End If
        If multiplemode = 2 Then
            header(3) = header(3) Or &H40
        End If
        Try
            targetstream.Write(header, 0, ATSHEADERSIZE)
        Catch ex As Exception
            safefileclose(targetstream)
            Return -1
        End Try

        ' Any positive mode writes the whole layout array right after the header, so layout must
        ' not be Nothing then.
        If multiplemode > 0 Then
            Try
                targetstream.Write(layout, 0, layout.Length)
            Catch ex As Exception
                safefileclose(targetstream)
                Return -1
            End Try
        End If

        If Not dewarpinfodata Is Nothing Then
            Try
                ' The dewarp block is two &HFF bytes, then the Int32 length, then the data, so 100
                ' bytes of dewarp info add 106 bytes.
                targetstream.Write(New Byte() {&HFF, &HFF}, 0, 2)
                targetstream.Write(BitConverter.GetBytes(dewarpinfodata.Length), 0, 4)
                targetstream.Write(dewarpinfodata, 0, dewarpinfodata.Length)
            Catch ex As Exception
                safefileclose(targetstream)
                Return -1
            End Try
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Returns 0 when the sample is written and 1 when an encrypted sample cannot be decrypted. It
    ''' returns -1 when no file is open, when the marker at data(1) is unknown or when the write
    ''' fails. Only successful writes raise the count that CloseFile stores.
    ''' </summary>
    Public Function WriteSample(data As Byte(), datasize As Integer) As Integer

        Dim samplenumber As Integer
        Dim isencrypted As Integer
        Dim size As Integer
        Dim buf As Byte()
        Dim writesize As Integer
        Dim writebuf As Byte()

        If targetstream Is Nothing Then Return -1

        ' data(1) marks the sample: &HCC means plain, and each other accepted value means
        ' encrypted with the status code (1 to 4) it maps to.
        Select Case data(1)
            Case &HCC : isencrypted = 0
            Case &HDA : isencrypted = 2
            Case &HDB : isencrypted = 3
            Case &HDC : isencrypted = 4
            Case &HCD : isencrypted = 1
            Case Else : Return -1
        End Select

        ' The Int32 at byte 14 is taken as the decrypted length, which becomes the write length
        ' for encrypted input; plain input uses datasize instead.
        size = BitConverter.ToInt32(data, 14)

        If isencrypted = 0 Then
            buf = data
            writesize = datasize
        Else
            If decryptor Is Nothing Then Return 1
            buf = decryptor.DecryptSampleData(data, datasize, size)
            If buf Is Nothing Then Return 1
            writesize = size
        End If

        If Not encryptor Is Nothing Then
            ' Re-encrypts with the target key however the source was protected; the number of
            ' bytes written is the value writesize holds after this call.
            writebuf = encryptor.EncryptSampleData(buf, writesize, mainencryptionstatus, writesize, Nothing)
        Else
            writebuf = buf
        End If

        Try
            targetstream.Write(writebuf, 0, writesize)
        Catch ex As Exception
            Return -1
        End Try

        writecounter += 1
        Return 0

    End Function

    ''' <summary>
    ''' Stores writecounter at header offset 4 and closes the file; it returns -1 if that patch
    ''' fails, but the stream is closed either way.
    ''' </summary>
    Public Function CloseFile() As Integer

        Dim result As Integer = 0
        If targetstream IsNot Nothing Then
            Try
                targetstream.Seek(4, SeekOrigin.Begin)
                targetstream.Write(BitConverter.GetBytes(writecounter), 0, 4)
                targetstream.Flush()
            Catch ex As Exception
                result = -1
            End Try
        End If

        ' The field still references the closed stream afterwards, so a later WriteSample passes
        ' the Nothing check and returns -1 at the write.
        safefileclose(targetstream)
        Return result

    End Function

    ''' <summary>
    ''' Opens input plus .dax (Int64 positions, 8 bytes per entry) and input plus .dat, creates the
    ''' target, then copies the range on a background thread and returns at once. It returns -1 for
    ''' missing or unopenable sources, and -2 when the target cannot be created or the index is
    ''' empty.
    ''' </summary>
    Public Function Export(input As String, firstindex As Integer, lastindex As Integer, targetfilename As String, includeaudio As Boolean, dewarpinfodata As Byte()) As Integer

        Dim hit As Boolean
        Dim size As Long

        '***

        If Not File.Exists(input & INDEXEXTENSION) Then Return -1

        Try
            indexstream = New FileStream(input & INDEXEXTENSION, FileMode.Open, FileAccess.Read, FileShare.Read)
        Catch ex As Exception
            Return -1
        End Try

        If Not File.Exists(input & MEDIAEXTENSION) Then
            safefileclose(indexstream)
            Return -1
        End If

        hit = False
        Try
            mediastream = New FileStream(input & MEDIAEXTENSION, FileMode.Open, FileAccess.Read, FileShare.Read)
        Catch ex As Exception
            hit = True
        End Try
        If hit Then
            safefileclose(indexstream)
            Return -1
        End If

        hit = False
        Try
            targetstream = New FileStream(targetfilename, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
        Catch ex As Exception
            hit = True
        End Try
        If hit Then
            safefileclose(indexstream)
            safefileclose(mediastream)
            Return -2
        End If

        exportfirstindex = firstindex
        exportlastindex = lastindex
        exportincludeaudio = includeaudio
        exportdewarpinfodata = dewarpinfodata

        ' A lastindex of -1 means through the final entry: an 800-byte index gives Int(800/8)-1 =
        ' 99, while an index under 8 bytes gives -1 and fails.
        If exportlastindex = -1 Then
            hit = False
            Try
                size = indexstream.Length
            Catch ex As Exception
                hit = True
            End Try
            If Not hit Then
                exportlastindex = Int(size / 8) - 1
                If exportlastindex < 0 Then hit = True
            End If
            If hit Then
                safefileclose(targetstream)
                safefileclose(indexstream)
                safefileclose(mediastream)
                Return -2
            End If
        End If

        ' Clears any flag left by an earlier cancel; otherwise the new worker would stop at its
        ' first index.
        exportbreakhandle.Reset()
        exportpromiles = 0
        exportthread = New Thread(AddressOf exportthreadwork)
        exportthread.Start()

        Return 0

    End Function

    Public Sub CancelExport()

        exportbreakhandle.Set()
        ' Join blocks until the worker has closed its streams and raised ExportResult, with -1 or
        ' with its own result if it had already finished.
        If exportthread IsNot Nothing Then exportthread.Join()

    End Sub

    ''' <summary>
    ''' Returns 0 when signed, -1 on file errors or a bad stored offset, -2 when hashing fails and
    ''' -3 when CMS signing fails. Signing twice replaces the earlier signature.
    ''' </summary>
    Public Function Sign(targetfilename As String, certificate As X509Certificate2, includeoption As X509IncludeOption, Optional callback As Action(Of Double) = Nothing) As Integer

        Dim size As Long
        Dim hit As Boolean
        Dim buf As Byte()
        Dim sigstart As Long
        Dim sigstartsize As Integer
        Dim actstream As Stream
        Dim sha1crypt As Security.Cryptography.SHA1CryptoServiceProvider
        Dim sha1 As Byte()
        Dim contentinfo As ContentInfo
        Dim signedmessage As SignedCms
        Dim signer As CmsSigner
        Dim sigbuffer As Byte()

        If Not File.Exists(targetfilename) Then Return -1

        hit = False
        Try
            ' Opened without sharing, so the file cannot change while it is hashed and patched.
            targetstream = New FileStream(targetfilename, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
        Catch ex As Exception
            Return -1
        End Try

        hit = False
        Try
            size = targetstream.Length
        Catch ex As Exception
            hit = True
        End Try
        If hit Then
            safefileclose(targetstream)
            Return -1
        End If

        ' A file shorter than the 16-byte header cannot be signed.
        If size < 16 Then
            safefileclose(targetstream)
            Return -1
        End If

        '***

        ReDim buf(7)
        Try
            targetstream.Seek(8, SeekOrigin.Begin)
            sigstartsize = targetstream.Read(buf, 0, 8)
        Catch ex As Exception
            sigstartsize = 0
        End Try
        If sigstartsize < 8 Then
            safefileclose(targetstream)
            Return -1
        End If

        ' A nonzero stored offset marks an earlier signature, and the file is cut back to it so
        ' the hash covers the same bytes as before.
        sigstart = BitConverter.ToInt64(buf, 0)
        If sigstart < 0 OrElse sigstart > size Then
            safefileclose(targetstream)
            Return -1
        End If
        If sigstart > 0 Then
            hit = False
            Try
                targetstream.SetLength(sigstart)
            Catch ex As Exception
                hit = True
            End Try
            If hit Then
                safefileclose(targetstream)
                Return -1
            End If
            size = sigstart
        End If

        '***

        actstream = Nothing
        sha1crypt = New Security.Cryptography.SHA1CryptoServiceProvider
        ' Hashes from byte 16 to the end, skipping the header, so patching the count or signature
        ' offset later leaves the digest unchanged; a 5000-byte file hashes 4984 bytes.
        sha1 = HashHelper.HashStream(targetstream, actstream, sha1crypt, 16, size - 16, callback)
        sha1crypt.Clear()
        If sha1 Is Nothing Then
            safestreamclose(actstream)
            safefileclose(targetstream)
            Return -2
        End If

        '***

        contentinfo = New ContentInfo(sha1)
        signedmessage = New SignedCms(contentinfo)
        signer = New CmsSigner(certificate)
        signer.IncludeOption = includeoption
        hit = False
        Try
            ' False means the signature is not detached: the SHA-1 digest itself is embedded as
            ' the signed content.
            signedmessage.ComputeSignature(signer, False)
        Catch ex As Exception
            hit = True
        End Try
        If hit Then
            safestreamclose(actstream)
            safefileclose(targetstream)
            Return -3
        End If

        sigbuffer = signedmessage.Encode()

        '***

        hit = False
        Try
            ' The signature is appended at the old end, for example at 5000, and that position is
            ' written as the Int64 at byte 8 so the next Sign call can find it.
            targetstream.Seek(0, SeekOrigin.End)
            sigstart = targetstream.Position
            targetstream.Write(sigbuffer, 0, sigbuffer.Length)
            targetstream.Seek(8, SeekOrigin.Begin)
            targetstream.Write(BitConverter.GetBytes(sigstart), 0, 8)
        Catch ex As Exception
            hit = True
        End Try
        If hit Then
            safestreamclose(actstream)
            safefileclose(targetstream)
            Return -1
        End If

        safestreamclose(actstream)
        safefileclose(targetstream)
        Return 0

    End Function

    ''' <summary>
    ''' Runs on the export thread: it writes a header without multiple-mode flags or layout, then
    ''' copies each indexed sample. The local writecounter shadows the field, so the count kept for
    ''' WriteSample is left alone.
    ''' </summary>
    Private Sub exportthreadwork()

        Dim headerbuffer As Byte()
        Dim count As Integer
        Dim result As Integer
        Dim index As Integer
        Dim skipcounter As Integer
        Dim writecounter As Integer
        Dim indexbuffer As Byte()
        Dim readsize As Integer
        Dim sampleheader As Byte()
        Dim mediaposition As Long
        Dim tmp As MediaSample
        Dim samples As Byte()
        Dim writesize As Integer
        Dim promiles As Integer

        '***

        ReDim headerbuffer(ATSHEADERSIZE - 1)
        headerbuffer(0) = &HA
        headerbuffer(1) = &HA
        headerbuffer(2) = &HA
        If encryptor Is Nothing Then
            headerbuffer(3) = &HB
        Else
            headerbuffer(3) = &HC
        End If
        If exportdewarpinfodata IsNot Nothing Then
            headerbuffer(3) = headerbuffer(3) Or &H20
        End If
        Try
            targetstream.Write(headerbuffer, 0, ATSHEADERSIZE)
        Catch ex As Exception
            result = -2
            ' Jumps past the count patch straight to closing all three streams.
            GoTo closestreams
        End Try

        If exportdewarpinfodata IsNot Nothing Then
            Try
                targetstream.Write(New Byte() {&HFF, &HFF}, 0, 2)
                targetstream.Write(BitConverter.GetBytes(exportdewarpinfodata.Length), 0, 4)
                targetstream.Write(exportdewarpinfodata, 0, exportdewarpinfodata.Length)
            Catch ex As Exception
                result = -2
                GoTo closestreams
            End Try
        End If

        count = exportlastindex - exportfirstindex + 1
        ReDim sampleheader(27)

        For index = exportfirstindex To exportlastindex

            ' WaitOne with a zero timeout only polls the flag, so a cancel takes effect between
            ' samples and leaves result at -1.
            If exportbreakhandle.WaitOne(0, False) Then
                result = -1
                Exit For
            End If

            ReDim indexbuffer(7)
            Try
                ' Entry n sits at byte n*8 of the index and holds the sample's Int64 position in
                ' the media file.
                indexstream.Seek(index * 8, SeekOrigin.Begin)
                readsize = indexstream.Read(indexbuffer, 0, 8)
            Catch ex As Exception
                readsize = 0
            End Try
            If readsize < 8 Then Exit For

            mediaposition = BitConverter.ToInt64(indexbuffer, 0)
            Try
                mediastream.Seek(mediaposition, SeekOrigin.Begin)
                readsize = mediastream.Read(sampleheader, 0, 28)
            Catch ex As Exception
                readsize = 0
            End Try
            If readsize < 28 Then Exit For

            ' Samples whose header yields no MediaSample are skipped without being counted, so the
            ' final result becomes -2.
            tmp = MediaSample.FromHeader(sampleheader, SAMPLEMEDIATYPE.NN, 1)
            If tmp Is Nothing Then Continue For

            ' Skipped audio (media type 1) still counts in skipcounter, so progress and completion
            ' treat it as handled.
            If exportincludeaudio = False AndAlso tmp.mediatype = 1 Then
                skipcounter += 1
            Else
                Try
                    ' specialdatasize is the full sample length; the first 28 bytes already
                    ' arrived with the header, so only the rest is read into the buffer after
                    ' them.
                    readsize = mediastream.Read(tmp.samplebuffer, 28, tmp.specialdatasize - 28)
                Catch ex As Exception
                    readsize = 0
                End Try
                If readsize < tmp.specialdatasize - 28 Then Exit For

                If Not encryptor Is Nothing Then
                    samples = encryptor.EncryptSampleData(tmp.samplebuffer, tmp.specialdatasize, mainencryptionstatus, writesize, Nothing)
                Else
                    samples = tmp.samplebuffer
                    writesize = tmp.specialdatasize
                End If

                Try
                    targetstream.Write(samples, 0, writesize)
                Catch ex As Exception
                    Exit For
                End Try

                skipcounter += 1
                writecounter += 1
            End If

            ' Thousandths of the range handled, so 100 of 400 gives 250; the event is raised only
            ' when the value grows.
            promiles = CInt(((1000 * skipcounter) / count))
            If promiles > exportpromiles Then
                exportpromiles = promiles
                RaiseEvent ExportProgress(exportpromiles)
            End If

        Next

        ' A failure here is ignored because the sample data is already written.
        Try
            targetstream.Seek(4, SeekOrigin.Begin)
            targetstream.Write(BitConverter.GetBytes(writecounter), 0, 4)
        Catch ex As Exception
        End Try

closestreams:
        safefileclose(targetstream)
        safefileclose(indexstream)
        safefileclose(mediastream)

        If result = 0 Then
            ' A loop that stopped early on a read or write error leaves result at 0 but
            ' skipcounter below count, so -2 is reported.
            result = If(skipcounter = count, 0, -2)
        End If
        RaiseEvent ExportResult(result)

    End Sub

    ''' <summary>
    ''' Ignores Nothing and swallows close errors so cleanup paths never throw; the field passed in
    ''' keeps its reference to the closed stream.
    ''' </summary>
    Private Sub safefileclose(filestream As FileStream)

        If filestream Is Nothing Then Exit Sub
        Try
            filestream.Close()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub safestreamclose(stream As Stream)

        If stream Is Nothing Then Exit Sub
        Try
            stream.Close()
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
