''' <summary>
''' The media helpers of cCommon. A short media type is Int32 video type, width and height; a
''' long media type, what the MPEG viewer opens on, adds the Int32 bitrate.
''' </summary>
Partial Public NotInheritable Class cCommon

    ''' <summary>MJPEG frames and the first subtype of each MPEG group (11, 21, 30, 40).</summary>
    Public Shared Function IsKeyFrame(subtype As Integer) As Boolean
        Select Case subtype
            Case 1, 11, 21, 30, 40 : Return True
        End Select
        Return False
    End Function

    Public Shared Sub ParseShortMediaTypeData(data As Byte(), ByRef videotype As SAMPLEVIDEOTYPE, ByRef width As Integer, ByRef height As Integer)
        videotype = CType(BitConverter.ToInt32(data, 0), SAMPLEVIDEOTYPE)
        width = BitConverter.ToInt32(data, 4)
        height = BitConverter.ToInt32(data, 8)
    End Sub

    ''' <summary>Writes the long media type into data and returns its size.</summary>
    Public Shared Function CreateLongMediaTypeData(ByRef data As Byte(), videotype As SAMPLEVIDEOTYPE, width As Integer, height As Integer, bitrate As Integer) As Integer
        data = {CInt(videotype), width, height, bitrate}.SelectMany(Function(value) BitConverter.GetBytes(value)).ToArray()
        Return data.Length
    End Function

End Class
