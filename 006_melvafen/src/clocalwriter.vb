' Writes samples to two files that share one base path. The sample bytes go to the .dat file,
' decrypted first when the sample is marked encrypted, and each sample's 8-byte start offset goes
' to the .dax index. CreateFile must open both streams before WriteSample appends samples in
' order, and CloseFile releases them. Failures come back as integer codes rather than exceptions.
Option Strict On
Option Explicit On
Option Infer Off

Imports atscommon

Public Class cLocalWriter

    Private Const FILEDAT As String = ".dat"
    Private Const FILEDAX As String = ".dax"

    Private indexstream As System.IO.FileStream
    Private mediastream As System.IO.FileStream

    Private writecounter As Integer
    Private writeoffset As Long
    Private decryptor As cCrypt

#Region " Lifetime "

    Public Sub New(ByVal decryptkey As Byte())

        ' An empty key leaves decryptor unset, so encrypted samples later return 1.
        If UBound(decryptkey) > -1 Then decryptor = New cCrypt(decryptkey, Nothing, Nothing, False)

    End Sub

#End Region

#Region " Public Interface "

    Public Function GetIndexSize() As Long

        If indexstream Is Nothing Then Return 0

        Try
            ' Each sample adds 8 bytes to the index, so a length of 24 means three indexed
            ' samples.
            Return indexstream.Length
        Catch ex As Exception
            Return 0
        End Try

    End Function

    Public Function CreateFile(ByVal fullpath As String) As Integer

        writecounter = 0
        writeoffset = 0

        Try
            mediastream = New System.IO.FileStream(fullpath & FILEDAT, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.None)
        Catch ex As Exception
            Return -1
        End Try

        Try
            indexstream = New System.IO.FileStream(fullpath & FILEDAX, IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.None)
        Catch ex As Exception
            ' Closes the media file opened above, so a failed index open doesn't leave it held
            ' with FileShare.None.
            safefileclose(mediastream)
            Return -1
        End Try

        Return 0

    End Function

    Public Function WriteSample(ByVal data() As Byte, ByVal datasize As Integer) As Integer

        If mediastream Is Nothing Or indexstream Is Nothing Then Return -1

        Dim encrypted As Boolean
        ' Byte 1 marks a plain (&HCC) or encrypted (&HCD) sample, and bytes 14 to 17 hold the
        ' media header size.
        Select Case data(1)
            Case &HCC
                encrypted = False
            Case &HCD
                encrypted = True
            Case Else
                Return -1
        End Select

        ' Extract media header size
        Dim mhsize As Integer = BitConverter.ToInt32(data, 14)

        ' Decrypt data if encrypted
        Dim outbuf() As Byte
        Dim outlength As Integer
        If encrypted Then
            If decryptor Is Nothing Then Return 1
            ' For encrypted samples only the first mhsize bytes of the decrypted buffer are
            ' written. Code 1 means there is no key or the decryption failed.
            Dim decrypted() As Byte = decryptor.DecryptSampleData(data, datasize, mhsize)
            If decrypted Is Nothing Then Return 1
            outbuf = decrypted
            outlength = mhsize
        Else
            outbuf = data
            outlength = datasize
        End If

        Try
            mediastream.Write(outbuf, 0, outlength)
            ' Samples of 100 and 250 bytes get index entries 0 and 100, which leaves writeoffset
            ' at 350.
            indexstream.Write(BitConverter.GetBytes(writeoffset), 0, 8)
        Catch ex As Exception
            Return -1
        End Try

        writecounter += 1
        writeoffset += outlength

        Return 0

    End Function

    Public Sub CloseFile()

        safefileclose(mediastream)
        safefileclose(indexstream)

    End Sub

#End Region

#Region " File Utility "

    Private Sub safefileclose(ByVal filestream As System.IO.FileStream)

        If filestream Is Nothing Then Return

        Try
            filestream.Close()
        Catch ex As Exception
            ' No actions on file close failure
        End Try

    End Sub

#End Region

End Class
