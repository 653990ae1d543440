''' <summary>
''' The media type of a sample, header byte 3. FromHeader also takes the negative values and
''' DATA (99) as the parse class: Undefined reads the header alone, any other class gives the
''' sample a samplebuffer for its whole stored size.
''' </summary>
Public Enum SAMPLEMEDIATYPE
    Undefined = -3
    Invalid = -2
    UNKNOWN = -1
    VIDEO = 0
    AUDIO = 1
    Position = 2
    NN = 3
    JPG = 4
    DATA = 99
End Enum

''' <summary>
''' The decoder a video subtype needs (MediaSample.GetVideoType); the values are the decoders'
''' media type ids.
''' </summary>
Public Enum SAMPLEVIDEOTYPE
    NONE = 0
    MJPG = 1
    MPEG4PART2 = 2
    MPEG4 = 3
    H264 = 3
    MPEG4HEVC = 4
    H265 = 4
    AV1 = 5
End Enum

''' <summary>
''' Video subtypes, header byte 2: MJPEG is 1, the MPEG codecs have a group of ten each (10
''' MPEG-4, 20 H.264, 30 H.265, 40 AV1) whose key frame (11, 21, 30, 40) carries the media type.
''' </summary>
Public Enum SAMPLEVIDEOSUBTYPE
    MPEJPEG = 1
    MPEG4XDIVX = 11
    MPEG4INTS = 12
    AVCEXTENSIBLE = 21
    AVC = 23
    HEVCEXTENSIBLE = 30
    HEVC = 31
End Enum

''' <summary>The key frames of the replay engine's frame stepping and the frames that follow them.</summary>
Public Enum SAMPLESUBTYPE
    KeyFrame = 11
    TimeSync = 12
    I_Frame = 21
    IndepFrame = 23
    PredictFrame = 30
    LowFrameTimeSync = 31
End Enum

''' <summary>The video subtypes the file indexer tells apart (a bitmap sample is an image file).</summary>
Public Enum SAMPLEMEDIASUBTYPE
    VideoBitmap = 1
    VideoH264 = 11
    VideoMPEG1 = 21
    VideoMPEG4 = 30
    VideoMXPEG = 40
End Enum

''' <summary>
''' Audio subtypes: the MPEG audio of MPEG streams (1-4 and their 5.1 forms 10-13, AAC
''' professional 20-38, FLAC 40) and the plain audio of MJPEG streams (50 on).
''' </summary>
Public Enum SAMPLEAUDIOSUBTYPE
    MPEG2I = 1
    AAC = 2
    AAC2 = 3
    MPEG3 = 4
    MP3 = 4
    MPEG2I51 = 10
    AAC51 = 11
    AAC251 = 12
    MPEG351 = 13
    AACPROFESSIONAL1 = 20
    AACPROFESSIONAL2
    AACPROFESSIONAL3
    AACPROFESSIONAL4
    AACPROFESSIONAL5
    AACPROFESSIONAL6
    AACPROFESSIONAL7
    AACPROFESSIONAL8
    AACPROFESSIONAL9
    AACPROFESSIONAL10
    AACPROFESSIONAL11
    AACPROFESSIONAL12
    AACPROFESSIONAL13
    AACPROFESSIONAL14
    AACPROFESSIONAL15
    AACPROFESSIONAL16
    AACPROFESSIONAL17
    AACPROFESSIONAL18
    AACPROFESSIONAL19
    FLAC = 40
    PCM8 = 50
    PCM10
    PCM16
    PCM24
    PCM32
    PCM40
    PCM48
    PCM56
    PCM64
    IEEE8 = 60
    IEEE16
    IEEE24
    IEEE32
    IEEE64
    IEEE96
    IEEE128
    IEEE192
    ALAW = 70
    MULAW
    ULAW
    G711ALAW
    G711MULAW
    G726RAW
    G726TS
    IMAADPCM
    GSM610EX
End Enum

''' <summary>
''' A media sample: its 28-byte header and payload in samplebuffer. Header: 0 sync &amp;HCC;
''' 1 marker (CC plain; CD and DA AES-128, DB AES-192, DC AES-256); 2 subtype; 3 media type;
''' 4-5 device id; 6-13 absolute timestamp (UTC FILETIME); 14-17 plain size and 18-21 stored
''' size, both with the header; 22-27 the relative timestamp in milliseconds, 48 bits signed
''' (a negative value is minus the presentation time). A header without the sync byte is a
''' special (control) header: byte 1 its code, bytes 2-5 a count.
''' </summary>
Public Class MediaSample

    Private Shared ReadOnly markers As Byte() = {&HCC, &HCD, &HDA, &HDB, &HDC}

    Public samplebuffer As Byte()
    Public mediatype As SAMPLEMEDIATYPE
    Public mediasubtype As Short
    Public deviceid As Short
    Public absolutetimestamp As Long
    Public relativetimestamp As Long
    Public datasize As Integer
    Public encryptsize As Integer
    Public encryptionstatus As Integer
    Public flags As Integer
    Public specialcontrol As Boolean
    Public specialtype As Integer
    Public specialparam As Integer
    ''' <summary>
    ''' Render action data at the end of the payload, for the renderer; the header keeps no size
    ''' for it, so a sample read from one has none. actionignore: the viewer may not apply it.
    ''' </summary>
    Public actiondatasize As Integer
    Public actionignore As Boolean

    Public ReadOnly Property size As Integer
        Get
            Return datasize
        End Get
    End Property

    Public ReadOnly Property mediasize As Integer
        Get
            Return datasize - actiondatasize
        End Get
    End Property

    Public ReadOnly Property actiondataoffset As Integer
        Get
            Return mediasize
        End Get
    End Property

    Public ReadOnly Property IsAction As Boolean
        Get
            Return actiondatasize > 0
        End Get
    End Property

    ''' <summary>Drops the action data when it is to be ignored.</summary>
    Public Sub ApplyAction()
        If Not actionignore Then Return
        datasize -= actiondatasize
        actiondatasize = 0
    End Sub

    ''' <summary>The step to the next sample in a file: the stored size.</summary>
    Public ReadOnly Property specialdatasize As Integer
        Get
            Return encryptsize
        End Get
    End Property

    Public ReadOnly Property videokeyframe As Boolean
        Get
            Return cCommon.IsKeyFrame(mediasubtype)
        End Get
    End Property

    Public ReadOnly Property videosubtype As Integer
        Get
            Return mediasubtype
        End Get
    End Property

    Public ReadOnly Property GetSnapshotTime As Long
        Get
            Return absolutetimestamp
        End Get
    End Property

    ''' <summary>
    ''' Reads a sample header; Nothing when it has no sync byte, an unknown marker or a size under
    ''' 28. With checklevel 1 (stored samples) the stored size must also suit the marker: equal
    ''' to the plain size when plain, larger when encrypted.
    ''' </summary>
    Public Shared Function FromHeader(header As Byte(), parseclass As SAMPLEMEDIATYPE, checklevel As Integer) As MediaSample
        Dim status As Integer = Array.IndexOf(markers, header(1))
        If header(0) <> &HCC OrElse status < 0 Then Return Nothing
        Dim sample As New MediaSample With {
            .encryptionstatus = status,
            .mediasubtype = header(2),
            .mediatype = CType(header(3), SAMPLEMEDIATYPE),
            .deviceid = BitConverter.ToInt16(header, 4),
            .absolutetimestamp = BitConverter.ToInt64(header, 6),
            .datasize = BitConverter.ToInt32(header, 14),
            .encryptsize = BitConverter.ToInt32(header, 18),
            .relativetimestamp = (BitConverter.ToInt64(header, 20) >> 16) * 10000}
        If sample.datasize < 28 OrElse sample.encryptsize < 28 Then Return Nothing
        If checklevel > 0 AndAlso If(status = 0, sample.encryptsize <> sample.datasize, sample.encryptsize <= sample.datasize) Then Return Nothing
        sample.flags = If(sample.videokeyframe, 1, 0)
        If parseclass <> SAMPLEMEDIATYPE.Undefined Then
            ReDim sample.samplebuffer(sample.encryptsize - 1)
            Array.Copy(header, sample.samplebuffer, 28)
        End If
        Return sample
    End Function

    ''' <summary>FromHeader of a stored sample; refuses an encrypted one unless allowencrypted.</summary>
    Public Shared Function FromHeader(header As Byte(), parseclass As SAMPLEMEDIATYPE, allocate As Boolean, allowencrypted As Boolean) As MediaSample
        If Not allowencrypted AndAlso header(1) <> &HCC Then Return Nothing
        Return FromHeader(header, If(allocate, parseclass, SAMPLEMEDIATYPE.Undefined), 1)
    End Function

    ''' <summary>The sample whose header and payload data holds.</summary>
    Public Shared Function FromData(data As Byte(), checklevel As Integer) As MediaSample
        Dim sample = FromHeader(data, SAMPLEMEDIATYPE.Undefined, checklevel)
        If sample IsNot Nothing Then sample.samplebuffer = data
        Return sample
    End Function

    ''' <summary>A plain sample with its header written and room for payloadsize bytes after it.</summary>
    Public Shared Function FromParams(mediatype As SAMPLEMEDIATYPE, mediasubtype As Short, deviceid As Short, payloadsize As Integer, absolutetimestamp As Long, relativetimestamp As Long) As MediaSample
        Dim sample As New MediaSample With {.mediatype = mediatype, .mediasubtype = mediasubtype, .deviceid = deviceid,
            .absolutetimestamp = absolutetimestamp, .relativetimestamp = relativetimestamp, .datasize = 28 + payloadsize, .encryptsize = 28 + payloadsize}
        sample.flags = If(sample.videokeyframe, 1, 0)
        ReDim sample.samplebuffer(sample.datasize - 1)
        Dim header = sample.samplebuffer
        header(0) = &HCC : header(1) = &HCC : header(2) = CByte(mediasubtype) : header(3) = CByte(mediatype)
        BitConverter.GetBytes(deviceid).CopyTo(header, 4)
        BitConverter.GetBytes(absolutetimestamp).CopyTo(header, 6)
        BitConverter.GetBytes(sample.datasize).CopyTo(header, 14)
        BitConverter.GetBytes(sample.datasize).CopyTo(header, 18)
        Array.Copy(BitConverter.GetBytes(relativetimestamp \ 10000), 0, header, 22, 6)
        Return sample
    End Function

    ''' <summary>True for a special header, with its code and count.</summary>
    Public Shared Function IsSpecialHeader(header As Byte(), ByRef code As Byte, Optional ByRef count As Integer = 0) As Boolean
        If header(0) = &HCC Then Return False
        code = header(1)
        count = BitConverter.ToInt32(header, 2)
        Return True
    End Function

    ''' <summary>
    ''' The control sample of a special code: 1 marks the end of a seek (specialtype 0), 2-255
    ''' start sync id code - 1 (specialtype 1, the id in specialparam).
    ''' </summary>
    Public Shared Function Special(code As Byte) As MediaSample
        Return New MediaSample With {.specialcontrol = True, .specialtype = If(code = 1, 0, 1), .specialparam = code - 1}
    End Function

    ''' <summary>A sample to skip: its header is a special header of code 0.</summary>
    Public Shared Function Zero() As MediaSample
        Return New MediaSample With {.samplebuffer = New Byte(27) {}}
    End Function

    Public Shared Function GetVideoType(subtype As Integer) As SAMPLEVIDEOTYPE
        Select Case subtype
            Case 1 : Return SAMPLEVIDEOTYPE.MJPG
            Case 10 To 19 : Return SAMPLEVIDEOTYPE.MPEG4PART2
            Case 20 To 29 : Return SAMPLEVIDEOTYPE.H264
            Case 30 To 39 : Return SAMPLEVIDEOTYPE.H265
            Case 40 To 49 : Return SAMPLEVIDEOTYPE.AV1
        End Select
        Return SAMPLEVIDEOTYPE.NONE
    End Function

End Class
