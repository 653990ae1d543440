Imports System.IO
Imports System.Security.Cryptography

Public Class HashHelper

    Protected Sub New()
    End Sub

    ''' <summary>
    ''' Hashes length bytes of source from offset. destination receives the hashing stream (the
    ''' caller closes it); progress, when given, gets the share done from 0 to 1. Returns the
    ''' hash, or Nothing when the bytes cannot be read.
    ''' </summary>
    Public Shared Function HashStream(source As Stream, ByRef destination As Stream, hasher As HashAlgorithm, offset As Long, length As Long, progress As Action(Of Double)) As Byte()
        Dim buffer(65535) As Byte
        Dim done As Long
        Try
            Dim cs As New CryptoStream(Stream.Null, hasher, CryptoStreamMode.Write)
            destination = cs
            source.Seek(offset, SeekOrigin.Begin)
            Do While done < length
                Dim read = source.Read(buffer, 0, CInt(Math.Min(buffer.Length, length - done)))
                If read <= 0 Then Return Nothing
                cs.Write(buffer, 0, read)
                done += read
                progress?.Invoke(done / length)
            Loop
            cs.FlushFinalBlock()
            Return hasher.Hash
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

End Class

Public Class FileHelper

    Protected Sub New()
    End Sub

    ''' <summary>Reads count bytes at offset (-1: where the stream is) into buffer at index.</summary>
    Public Shared Function FileRead(stream As FileStream, offset As Long, count As Integer, buffer As Byte(), index As Integer) As Boolean
        Try
            If offset >= 0 Then stream.Seek(offset, SeekOrigin.Begin)
            Dim done As Integer
            Do While done < count
                Dim read = stream.Read(buffer, index + done, count - done)
                If read <= 0 Then Return False
                done += read
            Loop
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Sub FileClose(stream As FileStream)
        Try
            stream?.Close()
        Catch ex As Exception
        End Try
    End Sub

End Class
