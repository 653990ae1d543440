' Builds an index record for one recorded media file. It reads the file header through a replay
' engine, takes the time, file, name, server and camera-view fields from the folder path, and, for
' files that are neither encrypted nor multiple, decodes the first media sample into a small JPEG
' preview. A sidecar .json file with the same base name can replace the name and add a note. The
' JPEG encoder settings are built once in the constructor and released by Close, so Close belongs
' after the last CreateIndex call.
Imports atscomm
Imports atscommon
Imports atstiming
Imports telnotro

Public Class FileIndexer

    Private globaltimer As MainTimer
    Private gpumanager As GPUUnitManager

    Private replayengine As FileReplayEngine

    ''' <summary>
    ''' Bitmap(image, width, height) scales to exactly these sizes, so sources with another aspect
    ''' ratio are stretched rather than letterboxed.
    ''' </summary>
    Private Const PREVIEWWIDTH As Integer = 320
    Private Const PREVIEWHEIGHT As Integer = 180

    ''' <summary>
    ''' Set by openimageencoder to the first installed encoder whose MIME type matches; jpegparams
    ''' and jpegqualityparam hold the quality setting reused for every preview.
    ''' </summary>
    Private jpeginfo As Imaging.ImageCodecInfo
    Private jpegparams As Imaging.EncoderParameters
    Private jpegqualityparam As Imaging.EncoderParameter

    Public Sub New(ByVal timer As MainTimer, ByVal manager As GPUUnitManager)
        globaltimer = timer
        gpumanager = manager

        replayengine = New FileReplayEngine(Nothing, False)
        openimageencoder("image/jpeg")
    End Sub

    Public Sub Close()
        closeimageencoder()
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file is missing or its header cannot be loaded. Otherwise it
    ''' returns a filled record, with indexpreview left empty when no frame could be decoded. The
    ''' updated flag is only ever set to True, never cleared. The path must start with basefolder,
    ''' because indexkeypath is the remainder after basefolder.Length characters.
    ''' </summary>
    Public Function CreateIndex(ByVal basefolder As String, ByVal path As String, ByRef updated As Boolean) As GALVEFENFileIndex
        Dim indexresult As GALVEFENFileIndex
        Dim filehead As cATSHeader
        Dim lasterror As Integer
        Dim creationfiletime As Long

        indexresult = New GALVEFENFileIndex

        If System.IO.File.Exists(path) = False Then
            updated = True
            Return Nothing
        End If

        filehead = replayengine.LoadHeader(path, lasterror)

        If filehead Is Nothing Then
            ' A null header with error code zero counts as an update; any other error code leaves
            ' the caller's flag untouched.
            If lasterror = 0 Then updated = True
            Return Nothing
        End If

        Try
            ' If the creation time cannot be read, indexsaved stays 0.
            creationfiletime = My.Computer.FileSystem.GetFileInfo(path).CreationTime.ToFileTimeUtc
        Catch ex As Exception
        End Try

        indexresult.isencrypted = filehead.isencrypted
        indexresult.issigned = filehead.signatureoffset > 0
        indexresult.ismultiple = filehead.multiplemode > 0
        indexresult.indexkeypath = path.Substring(basefolder.Length)
        indexresult.indexsaved = creationfiletime
        indexresult.indextime = createindexgettime(path)
        indexresult.indexfile = createindexgetfile(path)
        indexresult.indexname = createindexgetname(path)
        indexresult.indexserver = createindexgetserver(path)
        indexresult.indexcameraview = createindexgetcameraview(path)
        indexresult.indexsize = filehead.filesize
        ' Bit 0 is encrypted, bit 1 signed and bit 2 multiple. Shifts bind tighter than Or, so an
        ' encrypted multiple file gives 1 Or 4 = 5.
        indexresult.indexflags = (If(indexresult.isencrypted, 1, 0) Or If(indexresult.issigned, 1, 0) << 1 Or If(indexresult.ismultiple, 1, 0) << 2)

        If indexresult.isencrypted = False AndAlso indexresult.ismultiple = False Then
            Dim filehandle As System.IO.FileStream = Nothing
            Dim filebuffer As Byte()
            Dim filesample As MediaSample, framedata As Bitmap
            Dim videodecoder As VideoMPEGDecoder
            Dim frameresult As BufferState
            Dim framestream As System.IO.MemoryStream
            Dim frameindex As Integer, outputindex As Integer

            Try
                filehandle = New System.IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            Catch ex As Exception
            End Try

            If filehandle IsNot Nothing Then
                Try
                    ReDim filebuffer(27)

                    ' Each sample starts with a 28-byte header at mediaoffset, which
                    ' MediaSample.FromHeader parses to learn the type and total datasize.
                    If FileHelper.FileRead(filehandle, filehead.mediaoffset, 28, filebuffer, 0) = True Then
                        filesample = MediaSample.FromHeader(filebuffer, SAMPLEMEDIATYPE.Invalid, True, False)
                        If filesample IsNot Nothing Then
                            ' The payload, datasize - 28 bytes, goes into samplebuffer after the
                            ' 28 header bytes, so later offsets of 28 skip the header.
                            If FileHelper.FileRead(filehandle, -1, filesample.datasize - 28, filesample.samplebuffer, 28) = True Then
                                If filesample.mediatype = SAMPLEMEDIATYPE.Video Then
                                    framedata = Nothing

                                    videodecoder = Nothing

                                    ' The subtype picks the decoder mode. Any subtype not listed
                                    ' leaves both framedata and videodecoder as Nothing, so no
                                    ' preview is made.
                                    Select Case filesample.mediasubtype
                                        Case SAMPLEMEDIASUBTYPE.VideoBitmap
                                            Try
                                                ' Bitmap samples already hold an encoded image, so
                                                ' the payload is read directly without a decoder.
                                                framedata = New Drawing.Bitmap(New IO.MemoryStream(filesample.samplebuffer, 28, filesample.datasize - 28))
                                            Catch ex As Exception
                                            End Try
                                        Case SAMPLEMEDIASUBTYPE.VideoMPEG1
                                            videodecoder = New VideoMPEGDecoder(globaltimer, True, gpumanager, 3, 0, 1, 0, 0, -1, False, False, False)
                                        Case SAMPLEMEDIASUBTYPE.VideoMPEG4
                                            videodecoder = New VideoMPEGDecoder(globaltimer, True, gpumanager, 4, 0, 1, 0, 0, -1, False, False, False)
                                        Case SAMPLEMEDIASUBTYPE.VideoMXPEG
                                            videodecoder = New VideoMPEGDecoder(globaltimer, True, gpumanager, 5, 0, 1, 0, 0, -1, False, False, False)
                                        Case SAMPLEMEDIASUBTYPE.VideoH264
                                            videodecoder = New VideoMPEGDecoder(globaltimer, True, gpumanager, 2, 0, 1, 0, 0, -1, False, False, False)
                                    End Select

                                    If videodecoder IsNot Nothing Then
                                        Try
                                            ' frameindex and outputindex are passed still at their
                                            ' default of 0. The decoder returns an encoded image
                                            ' in bufferdata, which is then loaded as a Bitmap.
                                            frameresult = videodecoder.DecodeSampleBitmap(filesample, frameindex, outputindex)
                                            If frameresult IsNot Nothing Then
                                                framestream = New IO.MemoryStream(frameresult.bufferdata)
                                                Try
                                                    framedata = New Drawing.Bitmap(framestream)
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        Finally
                                            ' Closes the decoder even when decoding throws. Such
                                            ' an exception is not caught here, so it leaves
                                            ' CreateIndex after the outer Finally has closed the
                                            ' file.
                                            videodecoder.Close()
                                        End Try
                                    End If

                                    If framedata IsNot Nothing Then
                                        Dim framepreview As Bitmap
                                        Dim framepreviewstream As IO.MemoryStream

                                        framepreview = New Bitmap(framedata, PREVIEWWIDTH, PREVIEWHEIGHT)

                                        framepreviewstream = New IO.MemoryStream
                                        ' Saves with the encoder and quality prepared in
                                        ' openimageencoder, so the preview bytes are a JPEG at
                                        ' quality 90.
                                        framepreview.Save(framepreviewstream, jpeginfo, jpegparams)
                                        indexresult.indexpreview = framepreviewstream.ToArray

                                        framepreview.Dispose()
                                        framedata.Dispose()
                                    End If
                                End If
                            End If
                        End If
                    End If

                Finally
                    ' Runs on every path once the stream opened, including early exits from failed
                    ' reads.
                    FileHelper.FileClose(filehandle)
                End Try
            End If
        End If

        Dim jsonfile As String
        ' The sidecar shares the recording's path with its extension replaced by .json.
        jsonfile = StringHelper.FileCutExtension(path) + ".json"
        If IO.File.Exists(jsonfile) = True Then
            Dim jsoncontent As String = ""

            Try
                jsoncontent = IO.File.ReadAllText(jsonfile)
            Catch ex As Exception
            End Try

            ' An unreadable or empty sidecar is ignored, so the fields derived from the path stay
            ' as they are.
            If jsoncontent <> "" Then
                addjsondata(indexresult, jsoncontent)
            End If
        End If

        Return indexresult
    End Function

#Region "Preview Creator"

    ''' <summary>
    ''' Keeps the first encoder whose MimeType equals the argument. The quality parameter is created
    ''' as a Long (90&amp;) because the Quality encoder parameter takes a 64-bit value.
    ''' </summary>
    Private Sub openimageencoder(ByVal mimetype As String)
        Dim encoders As Imaging.ImageCodecInfo()
        encoders = Imaging.ImageCodecInfo.GetImageEncoders()
        For n As Integer = 0 To encoders.Length - 1
            If encoders(n).MimeType = mimetype Then
                jpeginfo = encoders(n)
                Exit For
            End If
        Next
        jpegparams = New Imaging.EncoderParameters(1)
        jpegqualityparam = New Imaging.EncoderParameter(Imaging.Encoder.Quality, 90&)
        jpegparams.Param(0) = jpegqualityparam
    End Sub

    ''' <summary>
    ''' Only the parameter objects are disposed; ImageCodecInfo holds nothing to release.
    ''' </summary>
    Private Sub closeimageencoder()
        jpegqualityparam?.Dispose()
        jpegparams?.Dispose()
    End Sub

#End Region

#Region "Index Information"

    ''' <summary>
    ''' Expects the path to end in a date folder and a file name. It returns local-time ticks of the
    ''' date plus the time of day from the file name, the date at midnight when the time part does
    ''' not parse, and 0 when the date does not parse.
    ''' </summary>
    Private Function createindexgettime(ByVal path As String) As Long
        Dim infoparts As String(), infodate As String, infotime As String
        Dim startdate As DateTime

        infoparts = path.Split(IO.Path.DirectorySeparatorChar)
        If infoparts.Length < 2 Then Return 0

        infodate = infoparts(infoparts.Length - 2)
        infotime = infoparts(infoparts.Length - 1)

        ' The date folder must hold year, month and day separated by '-' or spaces. The year must
        ' be 2000 to 5000.
        infoparts = infodate.Split("-"c, " "c)
        If infoparts.Length < 3 Then Return 0

        Dim infoyear As Integer, infomonth As Integer, infoday As Integer
        If Integer.TryParse(infoparts(0), infoyear) = False Then Return 0
        If Integer.TryParse(infoparts(1), infomonth) = False Then Return 0
        If Integer.TryParse(infoparts(2), infoday) = False Then Return 0
        If infoyear < 2000 OrElse infoyear > 5000 Then Return 0
        If infomonth < 1 OrElse infomonth > 12 Then Return 0
        If infoday < 1 OrElse infoday > 31 Then Return 0

        Try
            ' The constructor also rejects impossible days, such as day 31 in a 30-day month,
            ' which the range checks above let through.
            startdate = New DateTime(infoyear, infomonth, infoday, 0, 0, 0, DateTimeKind.Local)
        Catch ex As Exception
            Return 0
        End Try

        ' Drops the last four characters on the assumption of a dot plus a three-letter extension.
        infotime = infotime.Substring(0, infotime.Length - 4)
        ' For "08-15-30 [Front].mp4", the trimmed text "08-15-30 [Front]" splits into "08", "15",
        ' "30", "" and "Front]". That adds 8:15:30 to the date.
        infoparts = infotime.Split("-"c, " "c, "["c)
        If infoparts.Length < 3 Then Return startdate.Ticks

        Dim infohour As Integer, infominute As Integer, infosecond As Integer
        If Integer.TryParse(infoparts(0), infohour) = False Then Return startdate.Ticks
        If Integer.TryParse(infoparts(1), infominute) = False Then Return startdate.Ticks
        If Integer.TryParse(infoparts(2), infosecond) = False Then Return startdate.Ticks
        If infohour < 0 OrElse infohour > 23 Then Return startdate.Ticks
        If infominute < 0 OrElse infominute > 59 Then Return startdate.Ticks
        If infosecond < 0 OrElse infosecond > 59 Then Return startdate.Ticks

        startdate = startdate.Add(New TimeSpan(infohour, infominute, infosecond))

        Return startdate.Ticks
    End Function

    Private Function createindexgetfile(ByVal path As String) As String
        Dim pathindex As Integer

        pathindex = path.LastIndexOf(IO.Path.DirectorySeparatorChar)
        If pathindex = -1 Then Return ""

        Return path.Substring(pathindex + 1)
    End Function


    ''' <summary>
    ''' Returns the trimmed text between the first '[' and the next ']' in the file name, such as
    ''' "Front" from "08-15-30 [Front].mp4", or "" when either bracket is missing.
    ''' </summary>
    Private Function createindexgetname(ByVal path As String) As String
        Dim infoname As String
        Dim pathindex As Integer, nameindex1 As Integer, nameindex2 As Integer

        pathindex = path.LastIndexOf(IO.Path.DirectorySeparatorChar)
        If pathindex = -1 Then Return ""

        infoname = path.Substring(pathindex + 1)

        nameindex1 = infoname.IndexOf("["c)
        If nameindex1 = -1 Then Return ""

        nameindex2 = infoname.IndexOf("]", nameindex1 + 1)
        If nameindex2 = -1 Then Return ""

        Return infoname.Substring(nameindex1 + 1, nameindex2 - nameindex1 - 1).Trim
    End Function

    ''' <summary>
    ''' Paths are read as ...\server\view\date\file, so the server is the fourth segment from the
    ''' end and at least four segments are required.
    ''' </summary>
    Private Function createindexgetserver(ByVal path As String) As String
        Dim infoparts As String(), infoserver As String
        Dim nameindex1 As Integer, nameindex2 As Integer
        Dim idvalue As String

        infoparts = path.Split(IO.Path.DirectorySeparatorChar)
        If infoparts.Length < 4 Then Return ""

        infoserver = infoparts(infoparts.Length - 4)

        nameindex1 = infoserver.IndexOf("["c)
        If nameindex1 = -1 Then Return ""

        nameindex2 = infoserver.IndexOf("]"c, nameindex1 + 1)
        If nameindex2 = -1 Then Return ""

        idvalue = createindexgetid(infoserver, nameindex1)

        ' A valid number between the first two spaces turns "Srv 3 [North]" into "3 - North".
        ' Without such a number, only the bracket text is returned.
        Return If(idvalue = "", "", idvalue + " - ") +
            infoserver.Substring(nameindex1 + 1, nameindex2 - nameindex1 - 1).Trim
    End Function

    ''' <summary>
    ''' Uses the same bracket and number rules as createindexgetserver, but on the third segment
    ''' from the end, the folder above the date folder.
    ''' </summary>
    Private Function createindexgetcameraview(ByVal path As String) As String
        Dim infoparts As String(), infoview As String
        Dim nameindex1 As Integer, nameindex2 As Integer
        Dim idvalue As String

        infoparts = path.Split(IO.Path.DirectorySeparatorChar)
        If infoparts.Length < 4 Then Return ""

        infoview = infoparts(infoparts.Length - 3)

        nameindex1 = infoview.IndexOf("["c)
        If nameindex1 = -1 Then Return ""

        nameindex2 = infoview.IndexOf("]"c, nameindex1 + 1)
        If nameindex2 = -1 Then Return ""

        idvalue = createindexgetid(infoview, nameindex1)

        Return If(idvalue = "", "", idvalue + " - ") +
            infoview.Substring(nameindex1 + 1, nameindex2 - nameindex1 - 1).Trim
    End Function

    ''' <summary>
    ''' Takes the text between the first and second space and returns it only if the second space
    ''' comes at or before maxindex (the '[' position) and it parses as an Int16 of at least 1. For
    ''' "Cam 12 [Lobby]", the spaces are at 3 and 6 and '[' is at 7, so the result is "12". Values
    ''' above 32767 fail to parse and give "".
    ''' </summary>
    Private Function createindexgetid(ByVal name As String, ByVal maxindex As Integer) As String
        Dim index1 As Integer, index2 As Integer
        Dim idstring As String
        Dim idvalue As Int16

        index1 = name.IndexOf(" ")
        If index1 = -1 Then Return ""

        index2 = name.IndexOf(" ", index1 + 1)
        If index2 = -1 Then Return ""
        If index2 > maxindex Then Return ""

        idstring = name.Substring(index1 + 1, index2 - index1 - 1)

        If idstring = "" Then Return ""
        If Int16.TryParse(idstring, idvalue) = False Then Return ""
        If idvalue < 1 Then Return ""

        Return idstring
    End Function

    ''' <summary>
    ''' Reads the sidecar line by line rather than with a JSON parser. Only CRLF line breaks
    ''' separate entries, and a key is recognised only where it begins the trimmed line.
    ''' </summary>
    Private Sub addjsondata(ByVal result As GALVEFENFileIndex, ByVal input As String)
        Dim jsonlines As String(), jsonline As String, colonindex As Integer, jsonvalue As String

        jsonlines = input.Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)

        For n As Integer = 0 To jsonlines.Length - 1
            jsonline = jsonlines(n).Trim
            colonindex = jsonline.IndexOf(":")
            If colonindex <> -1 Then
                ' Everything after the first colon, minus trailing commas, must be a quoted
                ' string. A space after the colon makes it fail the quote test, so that entry is
                ' skipped.
                jsonvalue = jsonline.Substring(colonindex + 1).TrimEnd(New Char() {","c})
                If jsonvalue.StartsWith("""") AndAlso jsonvalue.EndsWith("""") Then
                    jsonvalue = jsonvalue.Substring(1, jsonvalue.Length - 2)
                    ' Unescapes \" first, then \\, so a stored \\" becomes \".
                    jsonvalue = StringHelper.SafeReplace(StringHelper.SafeReplace(jsonvalue, "\""", """", False, False), "\\", "\", False, False)
                    If jsonline.StartsWith("""name"":") Then
                        result.indexname = jsonvalue
                    ElseIf jsonline.StartsWith("""note"":") Then
                        ' A '|' in the note stands for a line break and is expanded to CRLF.
                        result.indexnote = jsonvalue.Replace("|", vbCrLf)
                    End If
                End If
            End If
        Next
    End Sub

#End Region

End Class
