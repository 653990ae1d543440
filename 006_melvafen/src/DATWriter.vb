''' <summary>
''' Writes media samples into a pair of files: a data file holding the sample bytes back to back,
''' and an index file holding one 8-byte starting offset per sample. CreateFile must run before
''' WriteSample, and CloseFile ends the pair. The running writeoffset ties the two files together.
''' Samples of any subtype other than 0 go through the decryptor first, and only their decrypted
''' size is written.
''' </summary>
Public Class DATWriter

  Private Const FILEDAT As String = ".dat" 'media data file
  Private Const FILEDAX As String = ".dax" 'media index file
  Private indexstream As System.IO.FileStream
  Private mediastream As System.IO.FileStream
  Private writecounter As Integer
  Private writeoffset As Long
  Private decryptor As atscomm.cCrypt

  Public Sub New(ByVal decryptkey128() As Byte, ByVal decryptkey192() As Byte, ByVal decryptkey256() As Byte)

    ' A decryptor is built only when the 128-bit key is non-empty; otherwise encrypted samples
    ' later make WriteSample return 1.
    If UBound(decryptkey128) > -1 Then
      decryptor = New atscomm.cCrypt(decryptkey128, decryptkey192, decryptkey256, False)
    End If
  End Sub

  Public Function GetIndexSize() As Long

    If indexstream Is Nothing Then Return 0

    Try
      Return indexstream.Length

    Catch ex As Exception
      Return 0
    End Try

  End Function

  Public Function CreateFile(fullpath As String) As Integer

    ' Reset so that the offsets in the new index start at zero.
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
      ' Closing the data stream here keeps a half-created pair from holding the file open.
      safefileclose(mediastream)
      Return -1
    End Try

    Return 0

  End Function

  Public Function WriteSample(ByVal data As Byte(), ByVal datasize As Integer) As Integer

    If mediastream Is Nothing OrElse indexstream Is Nothing Then Return -1

    Dim subtype As Integer
    ' Byte 1 selects the subtype; any value not listed rejects the sample with -1.
    Select Case data(1)
      Case &HCC
        subtype = 0
      Case &HDA
        subtype = 2
      Case &HDB
        subtype = 3
      Case &HDC
        subtype = 4
      Case &HCD
        subtype = 1
      Case Else
        Return -1
    End Select

    ' The decrypted size is read from bytes 14 to 17, even for subtype 0, which does not use it.
    Dim decryptsize As Integer = BitConverter.ToInt32(data, 14)
    Dim dataoutput() As Byte
    Dim outputsize As Integer

    If subtype = 0 Then
      dataoutput = data ' unencrypted samples
      outputsize = datasize

    Else
      If decryptor Is Nothing Then Return 1 'warning

      dataoutput = decryptor.DecryptSampleData(data, datasize, decryptsize)
      If dataoutput Is Nothing Then Return 1 'decrypt error

      outputsize = decryptsize ' encrypted samples
    End If

    Try
      mediastream.Write(dataoutput, 0, outputsize)
      ' Each index entry is the offset before this sample; after samples of 100 and 40 bytes, the
      ' third entry holds 140.
      indexstream.Write(BitConverter.GetBytes(writeoffset), 0, 8)

    Catch ex As Exception
      Return -1
    End Try

    ' The counters advance only after both writes succeed.
    writecounter += 1
    writeoffset += outputsize
    Return 0

  End Function

  Public Function CloseFile() As Integer

    Dim result As Integer = 0
    Try
      ' A flush error returns -1, but both streams are still closed below.
      If mediastream IsNot Nothing AndAlso mediastream.CanWrite Then mediastream.Flush()
      If indexstream IsNot Nothing AndAlso indexstream.CanWrite Then indexstream.Flush()
    Catch ex As Exception
      result = -1
    End Try
    safefileclose(mediastream)
    safefileclose(indexstream)
    Return result
  End Function

  Private Sub safefileclose(ByVal filestream As System.IO.FileStream)

    ' Close errors are swallowed so that CloseFile still goes on to close the other stream.
    If filestream Is Nothing Then Exit Sub

    Try
      filestream.Close()

    Catch ex As Exception

    End Try
  End Sub

End Class
