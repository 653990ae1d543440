Imports System.Security.Cryptography

''' <summary>
''' AES encryption of media samples. A sample is a 28-byte header and its payload; the header
''' stays readable and only the payload is encrypted (CBC, PKCS7 padding, the IV taken from header
''' bytes 2-17, which encryption leaves as they are). Header byte 1 marks the key: CC plain,
''' CD and DA 128 bit, DB 192 bit, DC 256 bit; bytes 14-17 hold the plain size and bytes 18-21
''' the stored size, each with the header.
''' </summary>
Public Class cCrypt

    Public Const HEADERSIZE As Integer = 28
    Private keys As Byte()() = New Byte(2)() {}
    Private encryptmode As Boolean

    Public Sub New(key128 As Byte(), key192 As Byte(), key256 As Byte(), encrypt As Boolean)
        keys(0) = key128
        keys(1) = key192
        keys(2) = key256
        encryptmode = encrypt
    End Sub

    Private Shared Function keyindex(marker As Byte) As Integer
        Select Case marker
            Case &HCD, &HDA : Return 0
            Case &HDB : Return 1
            Case &HDC : Return 2
        End Select
        Return -1
    End Function

    Private Function createaes(index As Integer, header As Byte()) As Aes
        Dim aes As Aes = Aes.Create()
        aes.Mode = CipherMode.CBC
        aes.Padding = PaddingMode.PKCS7
        aes.Key = keys(index)
        Dim iv(15) As Byte
        Array.Copy(header, 2, iv, 0, 16)
        aes.IV = iv
        Return aes
    End Function

    ''' <summary>
    ''' Encrypts the payload of a plain sample of plainsize bytes with the key status selects
    ''' (1 and 2: 128 bit, 3: 192 bit, 4: 256 bit). Returns the stored sample and its size in
    ''' storedsize, or Nothing when there is no key for status.
    ''' </summary>
    Public Function EncryptSampleData(data As Byte(), plainsize As Integer, status As Integer, ByRef storedsize As Integer, target As Byte()) As Byte()
        Dim marker() As Byte = {&HCC, &HCD, &HDA, &HDB, &HDC}
        If status < 1 OrElse status > 4 Then Return Nothing
        Dim index = keyindex(marker(status))
        If keys(index) Is Nothing Then Return Nothing
        Try
            Using aes = createaes(index, data), transform = aes.CreateEncryptor()
                Dim cipher = transform.TransformFinalBlock(data, HEADERSIZE, plainsize - HEADERSIZE)
                storedsize = HEADERSIZE + cipher.Length
                If target Is Nothing OrElse target.Length < storedsize Then ReDim target(storedsize - 1)
                Array.Copy(data, target, HEADERSIZE)
                Array.Copy(cipher, 0, target, HEADERSIZE, cipher.Length)
                target(1) = marker(status)
                Array.Copy(BitConverter.GetBytes(plainsize), 0, target, 14, 4)
                Array.Copy(BitConverter.GetBytes(storedsize), 0, target, 18, 4)
                Return target
            End Using
        Catch ex As CryptographicException
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Decrypts a stored sample of storedsize bytes to the plain sample of plainsize bytes, or
    ''' Nothing when its key is missing or wrong.
    ''' </summary>
    Public Function DecryptSampleData(data As Byte(), storedsize As Integer, plainsize As Integer) As Byte()
        Dim index = keyindex(data(1))
        If index < 0 OrElse keys(index) Is Nothing Then Return Nothing
        Try
            Using aes = createaes(index, data), transform = aes.CreateDecryptor()
                Dim plain = transform.TransformFinalBlock(data, HEADERSIZE, storedsize - HEADERSIZE)
                If plain.Length <> plainsize - HEADERSIZE Then Return Nothing
                Dim result(plainsize - 1) As Byte
                Array.Copy(data, result, HEADERSIZE)
                Array.Copy(plain, 0, result, HEADERSIZE, plain.Length)
                result(1) = &HCC
                Array.Copy(BitConverter.GetBytes(plainsize), 0, result, 18, 4)
                Return result
            End Using
        Catch ex As CryptographicException
            Return Nothing
        End Try
    End Function

    Public Overridable Sub Close()
        keys = New Byte(2)() {}
    End Sub

End Class

''' <summary>The decrypting cCrypt that the viewers and players hold.</summary>
Public Class MainCrypt
    Inherits cCrypt

    Public Sub New(key128 As Byte(), key192 As Byte(), key256 As Byte())
        MyBase.New(key128, key192, key256, False)
    End Sub
End Class
