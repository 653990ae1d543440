Imports System.Xml.Serialization
Imports System.IO
Imports atscommon
Imports atscommon.mCommon
Public Class cGALVEFENWriter
    ''' <summary>
    ''' Size of the fixed header at the start of every output file. Bytes 0-3 are marker bytes,
    ''' bytes 4-7 hold the sample count written back on close, and bytes 8-15 hold the Int64 offset
    ''' of an appended signature, which stays zero until Sign runs. Samples start at offset 16.
    ''' </summary>
    Const ATSHEADERSIZE As Integer = 16
    ''' <summary>
    ''' Export appends these extensions to its input base path to find two files: the index file,
    ''' with one 8-byte media offset per sample, and the media file those offsets point into.
    ''' </summary>
    Const INDEXEXTENSION As String = ".dax"
    Const MEDIAEXTENSION As String = ".dat"
    Dim indexstream As FileStream
    Dim mediastream As FileStream
    Dim targetstream As FileStream
    ''' <summary>
    ''' Number of samples written to targetstream. CloseFile and the export thread store it as a
    ''' 4-byte value at offset 4.
    ''' </summary>
    Dim writecounter As Integer
    Dim exportfirstindex As Integer
    Dim exportlastindex As Integer
    Dim exportincludeaudio As Boolean
    Dim exportpercent As Integer
    Dim exportthread As Threading.Thread
    ''' <summary>
    ''' Manual-reset event that CancelExport sets and the export thread polls before each sample.
    ''' Export resets it so that an earlier cancel does not stop the next run.
    ''' </summary>
    Dim exportbreakhandle As New Threading.ManualResetEvent(False)
    Dim decryptor As atscommon.cCrypt
    Dim encryptor As atscommon.cCrypt
    Event ExportProgress(ByVal percent As Integer)
    Event ExportResult(ByVal result As Integer)
    ''' <summary>
    ''' An empty key array leaves that cryptor as Nothing. WriteSample and the export then pass
    ''' sample bytes through without that step.
    ''' </summary>
    Sub New(ByVal decryptkey As Byte(), ByVal encryptkey As Byte())
        If UBound(decryptkey) > -1 Then decryptor = New atscommon.cCrypt(decryptkey)
        If UBound(encryptkey) > -1 Then encryptor = New atscommon.cCrypt(encryptkey)
    End Sub
    ''' <summary>
    ''' Starts an incremental write: call WriteSample for each sample, then CloseFile to store the
    ''' count. Returns 0 on success and -1 when the folder, the file or the header cannot be made.
    ''' </summary>
    Function CreateFile(ByVal createfolder As String, ByVal fullpath As String) As Integer
        writecounter = 0
        If createfolder <> "" Then
            If Not Directory.Exists(createfolder) Then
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
        ' Byte 3 records whether samples will be re-encrypted. The other bytes stay zero, so the
        ' signature offset at 8 reads 0 and the count is patched in later.
        Dim buf() As Byte = New Byte(ATSHEADERSIZE - 1) {}
        buf(0) = &HA
        buf(1) = &HA
        buf(2) = &HA
        If encryptor Is Nothing Then
            buf(3) = &HB
        Else
            buf(3) = &HC
        End If
        Try
            targetstream.Write(buf, 0, ATSHEADERSIZE)
        Catch ex As Exception
            safefileclose(targetstream)
            Return -1
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Returns 0 when the sample is written. Returns 1 when an encrypted sample cannot be
    ''' decrypted, either because there is no key or because decryption gives Nothing. Returns -1
    ''' when no file is open, when data(1) holds an unknown marker or when the write fails.
    ''' </summary>
    Function WriteSample(ByVal data() As Byte, ByVal datasize As Integer) As Integer
        If targetstream Is Nothing Then Return -1
        Dim encrypted As Boolean
        Select Case data(1)
            Case &HCC
                encrypted = False
            Case &HCD
                encrypted = True
            Case Else
                Return -1
        End Select
        ' The Int32 at offset 14 of the sample gives its plain size. That size is the output
        ' length after decryption, while unencrypted input keeps the caller's datasize.
        Dim specialdatasize As Integer = BitConverter.ToInt32(data, 14)
        Dim decrypteddata() As Byte
        Dim decrypteddatasize As Integer
        If encrypted = False Then
            decrypteddata = data
            decrypteddatasize = datasize
        Else
            If decryptor Is Nothing Then Return 1
            Dim d() As Byte = decryptor.DecryptSampleData(data, datasize, specialdatasize)
            If d Is Nothing Then Return 1
            decrypteddata = d
            decrypteddatasize = specialdatasize
        End If
        Dim encrypteddata() As Byte
        Dim encrypteddatasize As Integer
        ' A sample is first brought to plain form and then encrypted with this writer's own key
        ' when one was given, so the source and target keys can differ.
        If Not encryptor Is Nothing Then
            encrypteddata = encryptor.EncryptSampleData(decrypteddata, decrypteddatasize, encrypteddatasize)
        Else
            encrypteddata = decrypteddata
            encrypteddatasize = decrypteddatasize
        End If
        Try
            targetstream.Write(encrypteddata, 0, encrypteddatasize)
        Catch ex As Exception
            Return -1
        End Try
        writecounter += 1
        Return 0
    End Function
    ''' <summary>
    ''' Patches the sample count into offset 4 before closing. A failed patch is ignored and the
    ''' file is still closed.
    ''' </summary>
    Sub CloseFile()
        If Not targetstream Is Nothing Then
            Try
                targetstream.Seek(4, SeekOrigin.Begin)
                targetstream.Write(BitConverter.GetBytes(writecounter), 0, 4)
            Catch ex As Exception

            End Try
        End If
        safefileclose(targetstream)
    End Sub
    ''' <summary>
    ''' Opens the index and media files, creates the target and starts a background thread that
    ''' copies samples firstindex to lastindex. Returns 0 once the thread starts, -1 when an input
    ''' cannot be opened, and -2 when the target or the index length fails. The outcome of the copy
    ''' arrives through ExportResult.
    ''' </summary>
    Function Export(ByVal input As String, ByVal firstindex As Integer, ByVal lastindex As Integer, ByVal targetfilename As String, ByVal includeaudio As Boolean) As Integer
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
        Dim terror As Boolean
        Try
            mediastream = New FileStream(input & MEDIAEXTENSION, FileMode.Open, FileAccess.Read, FileShare.Read)
        Catch ex As Exception
            terror = True
        End Try
        If terror = True Then
            safefileclose(indexstream)
            Return -1
        End If
        Try
            targetstream = New FileStream(targetfilename, FileMode.Create, FileAccess.ReadWrite, FileShare.None)
        Catch ex As Exception
            terror = True
        End Try
        If terror = True Then
            safefileclose(indexstream)
            safefileclose(mediastream)
            Return -2
        End If
        exportfirstindex = firstindex
        exportlastindex = lastindex
        exportincludeaudio = includeaudio
        writecounter = 0
        exportpercent = 0
        exportbreakhandle.Reset()
        ' A lastindex of -1 means through the last index entry. An 80-byte index has 10 entries,
        ' so exportlastindex becomes 9. An index shorter than 8 bytes gives -1 and the call fails.
        If exportlastindex = -1 Then
            Dim l As Integer
            Try
                l = indexstream.Length
            Catch ex As Exception
                terror = True
            End Try
            If terror = False Then
                exportlastindex = Int(l / 8) - 1
                If exportlastindex < 0 Then terror = True
            End If
            If terror = True Then
                safefileclose(indexstream)
                safefileclose(mediastream)
                safefileclose(targetstream)
                Return -2
            End If
        End If
        exportthread = New Threading.Thread(AddressOf exportthreadwork)
        exportthread.Start()
        Return 0
    End Function
    ''' <summary>
    ''' Blocks until the export thread stops at its next cancel check and has raised ExportResult.
    ''' </summary>
    Sub CancelExport()
        exportbreakhandle.Set()
        If Not exportthread Is Nothing Then exportthread.Join()
    End Sub
    ''' <summary>
    ''' Builds a CMS signature over a SHA-1 digest of the data after the 16-byte header, appends the
    ''' encoded signature and stores its offset at header byte 8. Returns -1 for file or layout
    ''' errors, -2 when hashing fails and -3 when signing fails.
    ''' </summary>
    Function Sign(ByVal targetfilename As String, ByVal certificate As Security.Cryptography.X509Certificates.X509Certificate2, ByVal includeoption As Security.Cryptography.X509Certificates.X509IncludeOption) As Integer
        Dim digest() As Byte
        If Not File.Exists(targetfilename) Then Return -1
        Try
            targetstream = New FileStream(targetfilename, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
        Catch ex As Exception
            Return -1
        End Try
        Dim l As Long
        Dim terror As Boolean
        Try
            l = targetstream.Length
        Catch ex As Exception
            terror = True
        End Try
        If terror = True Then
            safefileclose(targetstream)
            Return -1
        End If
        If l < 16 Then
            safefileclose(targetstream)
            Return -1
        End If
        Dim signaturelocation(7) As Byte
        Dim signaturepeeksize As Integer
        Try
            targetstream.Seek(8, SeekOrigin.Begin)
            signaturepeeksize = targetstream.Read(signaturelocation, 0, 8)
        Catch ex As Exception
            signaturepeeksize = 0
        End Try
        If signaturepeeksize < 8 Then
            safefileclose(targetstream)
            Return -1
        End If
        ' An offset of 0 marks an unsigned file. Any other offset must lie within the file.
        Dim SIGNATUREOFFSET As Long = BitConverter.ToInt64(signaturelocation, 0)
        If SIGNATUREOFFSET < 0 Or SIGNATUREOFFSET > l Then
            safefileclose(targetstream)
            Return -1
        End If
        ' Truncating at the old signature removes it, so signing again replaces the signature
        ' rather than stacking a second one.
        If SIGNATUREOFFSET > 0 Then
            Try
                targetstream.SetLength(SIGNATUREOFFSET)
            Catch ex As Exception
                terror = True
            End Try
            If terror = True Then
                safefileclose(targetstream)
                Return -1
            End If
        End If
        Dim shastream As Stream = Nothing
        ' The hash is requested from offset 16 for the remaining length, which keeps the header,
        ' including the offset field rewritten below, outside the digest.
        digest = cHash.HashStream(targetstream, New Security.Cryptography.SHA1CryptoServiceProvider, 16, targetstream.Length - 16, shastream)
        If digest Is Nothing Then
            safestreamclose(shastream)
            safefileclose(targetstream)
            Return -2
        End If
        ' The signed content is the digest rather than the file, and the digest is embedded in the
        ' CMS message.
        Dim c = New Security.Cryptography.Pkcs.ContentInfo(digest)
        Dim signature = New Security.Cryptography.Pkcs.SignedCms(c)
        Dim cmssigner = New Security.Cryptography.Pkcs.CmsSigner(certificate)
        cmssigner.IncludeOption = includeoption
        Try
            signature.ComputeSignature(cmssigner)
        Catch ex As Exception
            terror = True
        End Try
        If terror = True Then
            safestreamclose(shastream)
            safefileclose(targetstream)
            Return -3
        End If
        Dim cms() As Byte = signature.Encode
        Try
            ' The new signature starts at the current end of the file, and that position is the
            ' offset written back into the header.
            targetstream.Seek(0, SeekOrigin.End)
            SIGNATUREOFFSET = targetstream.Position
            targetstream.Write(cms, 0, cms.Length)
            targetstream.Seek(8, SeekOrigin.Begin)
            targetstream.Write(BitConverter.GetBytes(SIGNATUREOFFSET), 0, 8)
        Catch ex As Exception
            terror = True
        End Try
        If terror = True Then
            safestreamclose(shastream)
            safefileclose(targetstream)
            Return -1
        End If
        safestreamclose(shastream)
        safefileclose(targetstream)
        Return 0
    End Function
    ''' <summary>
    ''' Runs on the export thread. For each index it reads the sample's Int64 offset from the index
    ''' file, then the 28-byte header and the body from the media file, and writes the sample out
    ''' encrypted or not as configured. A short read ends the loop early. The count is then patched
    ''' into the header and all three streams are closed before ExportResult is raised.
    ''' </summary>
    Private Sub exportthreadwork()
        Dim indexpeeksize As Integer
        Dim indexlocation(7) As Byte
        Dim dataheader() As Byte = New Byte(ATSHEADERSIZE - 1) {}
        Dim sampleheader() As Byte = New Byte(27) {}
        dataheader(0) = 10
        dataheader(1) = 10
        dataheader(2) = 10
        If encryptor Is Nothing Then
            dataheader(3) = 11
        Else
            dataheader(3) = 12
        End If
        Try
            targetstream.Write(dataheader, 0, ATSHEADERSIZE)
        Catch ex As Exception
            GoTo done
        End Try
        ' The range is inclusive: indexes 5 to 14 give 10 samples for the progress calculation.
        Dim totalcount As Integer = exportlastindex - exportfirstindex + 1
        Dim exportcount As Integer
        For n As Integer = exportfirstindex To exportlastindex
            If exportbreakhandle.WaitOne(0, False) = True Then
                exportcount = -1
                Exit For
            End If
            Try
                indexstream.Seek(n * 8, SeekOrigin.Begin)
                indexpeeksize = indexstream.Read(indexlocation, 0, 8)
            Catch ex As Exception
                indexpeeksize = 0
            End Try
            If indexpeeksize < 8 Then
                Exit For
            End If
            Dim samplelocation As Long = BitConverter.ToInt64(indexlocation, 0)
            Try
                mediastream.Seek(samplelocation, SeekOrigin.Begin)
                indexpeeksize = mediastream.Read(sampleheader, 0, 28)
            Catch ex As Exception
                indexpeeksize = 0
            End Try
            If indexpeeksize < 28 Then
                Exit For
            End If
            Dim samplechecker As cSample = cSample.FromHeader(sampleheader)
            ' A header that yields no sample is skipped without being counted, so progress may
            ' then stay below 100.
            If samplechecker Is Nothing Then Continue For
            Dim samplesize As Integer = samplechecker.specialdatasize
            ' Samples with mediatype 1 are left out when audio is excluded. They still count
            ' toward progress but do not add to writecounter.
            If exportincludeaudio = False AndAlso samplechecker.mediatype = 1 Then
                exportcount += 1
                GoTo tempSkipSampleExport
            End If
            Try
                ' The remaining samplesize - 28 bytes are read into samplebuffer starting at index
                ' 28. A short read ends the export.
                indexpeeksize = mediastream.Read(samplechecker.samplebuffer, 28, samplesize - 28)
            Catch ex As Exception
                indexpeeksize = 0
            End Try
            If indexpeeksize < (samplesize - 28) Then
                Exit For
            End If
            Dim encryptedoutputarray() As Byte
            Dim encryptedoutputlength As Integer
            If Not encryptor Is Nothing Then
                encryptedoutputarray = encryptor.EncryptSampleData(samplechecker.samplebuffer, samplesize, encryptedoutputlength)
            Else
                encryptedoutputarray = samplechecker.samplebuffer
                encryptedoutputlength = samplesize
            End If
            Try
                targetstream.Write(encryptedoutputarray, 0, encryptedoutputlength)
            Catch ex As Exception
                ' -1 marks a cancel and -2 a write failure. Both end the loop, and the value
                ' becomes the result passed to ExportResult.
                exportcount = -2
                Exit For
            End Try
            exportcount += 1
            writecounter += 1
tempSkipSampleExport:
            ' The / operator gives a Double that is rounded on assignment, so 1 of 3 samples gives
            ' 33.33 and p = 33. The event fires only when the whole percent rises.
            Dim p As Integer = ((exportcount * 100) / totalcount)
            If p > exportpercent Then
                exportpercent = p
                RaiseEvent ExportProgress(exportpercent)
            End If
        Next
        ' The count is patched even after a cancel or an early stop, so the header matches the
        ' samples actually written.
        Try
            targetstream.Seek(4, SeekOrigin.Begin)
            targetstream.Write(BitConverter.GetBytes(writecounter), 0, 4)
        Catch ex As Exception

        End Try
done:
        safefileclose(targetstream)
        safefileclose(indexstream)
        safefileclose(mediastream)
        ' When nothing was counted, the result is chosen by whether progress reached 100.
        ' Otherwise the count, or -1 or -2, is reported.
        If exportcount = 0 Then exportcount = mIfI(exportpercent = 100, 0, -2)
        RaiseEvent ExportResult(exportcount)
    End Sub
    ''' <summary>
    ''' Accepts Nothing and never throws, so every error path can call it for streams that may not
    ''' be open.
    ''' </summary>
    Private Sub safefileclose(ByVal filestream As FileStream)
        If Not filestream Is Nothing Then
            Try
                filestream.Close()
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub safestreamclose(ByVal stream As Stream)
        If stream Is Nothing Then Return
        Try
            stream.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
