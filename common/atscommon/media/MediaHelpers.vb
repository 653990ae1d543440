Imports System.IO
Imports System.Security.Cryptography

Public NotInheritable Class cHash

    ''' <summary>The SHA-256 of the SHA-256 of the text (UTF-8): a 256-bit key.</summary>
    Public Shared Function DoubleHashString(text As String) As Byte()
        Using sha As SHA256 = SHA256.Create()
            Return sha.ComputeHash(sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(text)))
        End Using
    End Function

    Public Shared Function HashStream(source As Stream, hasher As HashAlgorithm, offset As Long, length As Long, ByRef destination As Stream) As Byte()
        Return HashHelper.HashStream(source, destination, hasher, offset, length, Nothing)
    End Function

End Class

Public NotInheritable Class cStreamCompress

    ''' <summary>Inflates the deflate data from offset; size gets its length (0 and Nothing when it is no deflate data).</summary>
    Public Shared Function Decompress(data As Byte(), offset As Integer, ByRef size As Integer) As Byte()
        size = 0
        Try
            Using source As New Compression.DeflateStream(New MemoryStream(data, offset, data.Length - offset), Compression.CompressionMode.Decompress), target As New MemoryStream
                source.CopyTo(target)
                size = CInt(target.Length)
                Return target.ToArray()
            End Using
        Catch ex As InvalidDataException
            Return Nothing
        End Try
    End Function

End Class

''' <summary>Reads the size and the tagged comments of a JPEG image in a buffer.</summary>
Public Class JPEGFormatHelper

    Private data As Byte()
    Private first As Integer
    Private last As Integer

    Public Sub SetData(buffer As Byte(), offset As Integer, length As Integer)
        data = buffer
        first = offset
        last = offset + length
    End Sub

    ' The marker segments before the scan: marker, start and length of each one's data.
    Private Iterator Function segments() As IEnumerable(Of Integer())
        If data Is Nothing OrElse last - first < 4 OrElse data(first) <> &HFF OrElse data(first + 1) <> &HD8 Then Return
        Dim position = first + 2
        Do While position + 4 <= last AndAlso data(position) = &HFF AndAlso data(position + 1) <> &HDA AndAlso data(position + 1) <> &HD9
            Dim length = data(position + 2) * 256 + data(position + 3)
            If length < 2 OrElse position + 2 + length > last Then Return
            Yield {CInt(data(position + 1)), position + 4, length - 2}
            position += 2 + length
        Loop
    End Function

    ''' <summary>The size of the frame header (SOF), or 0 x 0.</summary>
    Public Function ReadImageSize() As IntSize
        For Each segment In segments()
            If segment(0) >= &HC0 AndAlso segment(0) <= &HCF AndAlso segment(0) <> &HC4 AndAlso segment(0) <> &HC8 AndAlso segment(0) <> &HCC AndAlso segment(2) >= 5 Then
                Return New IntSize With {.height = data(segment(1) + 1) * 256 + data(segment(1) + 2), .width = data(segment(1) + 3) * 256 + data(segment(1) + 4)}
            End If
        Next
        Return New IntSize
    End Function

    ''' <summary>
    ''' Finds the comment that starts with the Int32 tag: position is where it starts in the
    ''' buffer, length its length with the tag; length is -1 when there is none.
    ''' </summary>
    Public Sub ReadComment(tag As Integer, ByRef position As Integer, ByRef length As Integer)
        length = -1
        For Each segment In segments()
            If segment(0) = &HFE AndAlso segment(2) >= 4 AndAlso BitConverter.ToInt32(data, segment(1)) = tag Then
                position = segment(1)
                length = segment(2)
                Return
            End If
        Next
    End Sub

End Class

Public Structure IntSize
    Public width As Integer
    Public height As Integer
End Structure

''' <summary>Colour sums of a pixel area.</summary>
Public Structure IntColor
    Public R As Integer
    Public G As Integer
    Public B As Integer

    Public Sub Add(color As IntColor)
        R += color.R
        G += color.G
        B += color.B
    End Sub

    Public Sub Subtract(color As IntColor)
        R -= color.R
        G -= color.G
        B -= color.B
    End Sub
End Structure

''' <summary>A privacy mask rectangle from timestamp on; the points of a list sort by time.</summary>
Public Structure MaskPoint
    Implements IComparable(Of MaskPoint)

    Public mask As Rectangle
    Public timestamp As Long

    Public Function CompareTo(other As MaskPoint) As Integer Implements IComparable(Of MaskPoint).CompareTo
        Return timestamp.CompareTo(other.timestamp)
    End Function
End Structure

''' <summary>
''' The dewarp settings of a device's lens, as a recording's dewarp block holds them per device:
''' Int16 device id, Int32 tilt orientation, output width and aspect ratio, Int32 count and that
''' many Single lens profile values, repeated.
''' </summary>
Public Class VideoDewarpInfo
    Public deviceid As Short
    Public tiltorientation As Integer
    Public outputwidth As Integer
    Public aspectratio As Integer
    Public lensprofiledata As Single()

    ''' <summary>The settings of each device in data; a cut record ends the list.</summary>
    Public Shared Function FromData(data As Byte()) As List(Of VideoDewarpInfo)
        Dim result As New List(Of VideoDewarpInfo)
        Dim offset As Integer
        Do While data IsNot Nothing AndAlso offset + 18 <= data.Length
            Dim count As Integer = BitConverter.ToInt32(data, offset + 14)
            If count < 0 OrElse offset + 18 + 4L * count > data.Length Then Exit Do
            Dim info As New VideoDewarpInfo With {
                .deviceid = BitConverter.ToInt16(data, offset),
                .tiltorientation = BitConverter.ToInt32(data, offset + 2),
                .outputwidth = BitConverter.ToInt32(data, offset + 6),
                .aspectratio = BitConverter.ToInt32(data, offset + 10)}
            ReDim info.lensprofiledata(count - 1)
            Buffer.BlockCopy(data, offset + 18, info.lensprofiledata, 0, 4 * count)
            result.Add(info)
            offset += 18 + 4 * count
        Loop
        Return result
    End Function
End Class
