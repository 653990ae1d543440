''' <summary>
''' The media type of a video stream. An MPEG key frame carries it after the sample header:
''' Int16 series, Int16 length n and n bytes of type data; series 100 holds a short media type
''' (cCommon.ParseShortMediaTypeData), series 1 a long one packed by cStreamCompress. The
''' decoder skips the block, but is given it again after it has been reopened.
''' </summary>
Public Class BaseMediaType

    Public mediatypeid As Integer
    Public mediaseries As Integer
    Public mediatypedata As Byte()
    Public mediaconfigsize As Integer
    ' while shallow, the type data is a part of the sample buffer held in mediatypedata
    Private dataoffset As Integer
    Private datalength As Integer

    ''' <summary>The type at offset in a key frame, or Nothing; it refers to data until MakeDeep.</summary>
    Public Shared Function FromDataShallow(videotype As Integer, data As Byte(), offset As Integer) As BaseMediaType
        If data Is Nothing OrElse offset + 4 > data.Length Then Return Nothing
        Dim series As Short = BitConverter.ToInt16(data, offset)
        Dim length As Short = BitConverter.ToInt16(data, offset + 2)
        If (series <> 1 AndAlso series <> 100) OrElse length < If(series = 100, 12, 1) OrElse offset + 4 + length > data.Length Then Return Nothing
        Return New BaseMediaType With {.mediatypeid = videotype, .mediaseries = series, .mediatypedata = data,
            .dataoffset = offset + 4, .datalength = length, .mediaconfigsize = 4 + length}
    End Function

    ''' <summary>The short-form type of a stream that carries none (MJPEG).</summary>
    Public Shared Function FromVideoType(videotype As SAMPLEVIDEOTYPE, width As Integer, height As Integer) As BaseMediaType
        Dim data = {CInt(videotype), width, height}.SelectMany(Function(value) BitConverter.GetBytes(value)).ToArray()
        Return New BaseMediaType With {.mediatypeid = videotype, .mediaseries = 100, .mediatypedata = data, .datalength = data.Length}
    End Function

    Public Function GetSampleDataOffset() As Integer
        Return mediaconfigsize
    End Function

    Public Function IsDifferentFrom(other As BaseMediaType) As Boolean
        If other.mediatypeid <> mediatypeid OrElse other.mediaseries <> mediaseries OrElse other.datalength <> datalength Then Return True
        For n = 0 To datalength - 1
            If other.mediatypedata(other.dataoffset + n) <> mediatypedata(dataoffset + n) Then Return True
        Next
        Return False
    End Function

    ''' <summary>Copies the type data out of the sample buffer so that the type can be kept.</summary>
    Public Sub MakeDeep()
        mediatypedata = mediatypedata.Skip(dataoffset).Take(datalength).ToArray()
        dataoffset = 0
    End Sub

    Public Sub Reset()
        mediatypeid = 0
        mediaseries = 0
        mediatypedata = Nothing
        mediaconfigsize = 0
        dataoffset = 0
        datalength = 0
    End Sub

End Class
