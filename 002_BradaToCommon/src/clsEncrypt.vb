Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Public Class clsEncrypt
    ''' <summary>
    ''' Shared by both string methods; each call sets Key and Mode again, so the last key used stays
    ''' on the instance.
    ''' </summary>
    Private DES As New TripleDESCryptoServiceProvider
    Private MD5 As New MD5CryptoServiceProvider
    ''' <summary>
    ''' Filled by CreateKey and read only by the file methods.
    ''' </summary>
    Private bytKey(7) As Byte ' 64-bit key shared by the sender and receiver 
    Private bytVector() As Byte = {&H12, &H44, &H16, &HEE, &H88, &H15, &HDD, &H41}    ' 64-bit initialization vector (doesn't need to be kept secret) 

    Private Function MD5Hash(ByVal strKey As String) As Byte()
        ' Non-ASCII characters in the key become "?" before hashing, so keys that differ only in
        ' such characters hash alike.
        Return MD5.ComputeHash(Encoding.ASCII.GetBytes(strKey))
    End Function

    Public Function Encrypt_String(ByVal strPlainString As String, ByVal strKey As String) As String
        ' The 16-byte MD5 digest serves as a two-key Triple DES key; ECB uses no IV, so the same
        ' text and key always give the same Base64 output.
        DES.Key = MD5Hash(strKey)
        DES.Mode = CipherMode.ECB
        Dim encrypt As ICryptoTransform = DES.CreateEncryptor()
        Dim buffer As Byte() = Encoding.UTF8.GetBytes(strPlainString)
        Return Convert.ToBase64String(encrypt.TransformFinalBlock(buffer, 0, buffer.Length))
    End Function
    Public Function Decrypt_String(ByVal strEncryptedString As String, Optional ByVal strKey As String = "KEY_HERE") As String
        Try
            DES.Key = MD5Hash(strKey)
            DES.Mode = CipherMode.ECB
            Dim buffer As Byte() = Convert.FromBase64String(strEncryptedString)
            Dim decrypt As ICryptoTransform = DES.CreateDecryptor()
            ' Bad Base64, a wrong key or damaged data throw here and yield an empty string, the
            ' same result as decrypting an encrypted empty string.
            Return Encoding.UTF8.GetString(decrypt.TransformFinalBlock(buffer, 0, buffer.Length))
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Sub CreateKey(ByVal strKey As String)
        Try
            Dim tmpByte(7) As Byte
            Dim ascEncoding As New ASCIIEncoding
            ' Copies at most the first 8 ASCII bytes into the zero-filled buffer, so "abc" gives
            ' a,b,c,0,0,0,0,0 and keys sharing their first 8 characters produce the same key.
            ascEncoding.GetBytes(strKey, 0, Math.Min(strKey.Length, tmpByte.Length), tmpByte, 0)

            Dim sha1 As New SHA1CryptoServiceProvider
            Dim tmpByteHash As Byte() = sha1.ComputeHash(tmpByte)
            Dim i As Integer
            For i = 0 To 7 Step 1
                ' Only the first 8 of the 20 SHA-1 bytes are kept.
                bytKey(i) = tmpByteHash(i)
            Next
        Catch ex As Exception
            Dim v As New clsException(ex, True, True, Me.ToString)
            ' Reports through clsException and rethrows, so the calling file method's own handler
            ' then returns False.
            Throw
        End Try
    End Sub

    Public Function Encrypt_File(ByVal strDecryptedFile As String, ByVal strEncryptedFile As String, ByVal strKey As String) As Boolean
        Dim fsDecrypted As FileStream = Nothing
        Dim fsEncrypted As FileStream = Nothing
        Try
            CreateKey(strKey)

            Dim intLen As Integer
            Dim lngFileLen, lngIndex As Long
            Dim bytInRead(4096) As Byte
            Dim cStream As CryptoStream
            Dim desProvider As New DESCryptoServiceProvider

            lngIndex = 0

            fsDecrypted = New FileStream(strDecryptedFile, FileMode.Open, FileAccess.Read)
            fsEncrypted = New FileStream(strEncryptedFile, FileMode.OpenOrCreate, FileAccess.Write)
            ' OpenOrCreate plus SetLength(0) truncates an existing target so no old bytes remain
            ' after shorter output.
            fsEncrypted.SetLength(0)

            lngFileLen = fsDecrypted.Length

            ' Single DES in the provider's default CBC mode with bytKey and the fixed vector,
            ' unlike the string methods.
            cStream = New CryptoStream(fsEncrypted, desProvider.CreateEncryptor(bytKey, bytVector), CryptoStreamMode.Write)
            'Encrypt by 4096 bytes
            Do While lngIndex < lngFileLen
                intLen = fsDecrypted.Read(bytInRead, 0, 4096)
                cStream.Write(bytInRead, 0, intLen)
                ' Because / is floating-point division, intLen / 64 * 64 equals intLen, so the
                ' index grows by the bytes read; a 10000-byte file ends after reads of 4096, 4096
                ' and 1808.
                lngIndex = Convert.ToInt32(lngIndex + intLen / desProvider.BlockSize * desProvider.BlockSize)
            Loop
            ' Closing the crypto stream writes the final padded block, so it must come before the
            ' file streams close; the Finally block closes them again harmlessly.
            cStream.Close()
            fsDecrypted.Close()
            fsEncrypted.Close()
            Return True
        Catch ex As Exception
            Dim v As New clsException(ex, True, True, Me.ToString)
            Return False
        Finally
            If fsDecrypted IsNot Nothing Then fsDecrypted.Close()
            If fsEncrypted IsNot Nothing Then fsEncrypted.Close()
        End Try
    End Function
    Public Function Decrypt_File(ByVal strEncryptedFile As String, ByVal strDecryptedFile As String, ByVal strKey As String) As Boolean
        Dim fsDecrypted As FileStream = Nothing
        Dim fsEncrypted As FileStream = Nothing
        Try
            CreateKey(strKey)

            Dim intLen As Integer
            Dim lngFileLen, lngIndex As Long
            Dim bytInRead(4096) As Byte
            Dim cStream As CryptoStream
            Dim desProvider As New DESCryptoServiceProvider

            lngIndex = 0

            fsEncrypted = New FileStream(strEncryptedFile, FileMode.Open, FileAccess.Read)
            fsDecrypted = New FileStream(strDecryptedFile, FileMode.OpenOrCreate, FileAccess.Write)
            fsDecrypted.SetLength(0)

            lngFileLen = fsEncrypted.Length

            ' Same key derivation and vector as Encrypt_File, so only a matching strKey restores
            ' the data.
            cStream = New CryptoStream(fsDecrypted, desProvider.CreateDecryptor(bytKey, bytVector), CryptoStreamMode.Write)
            'Decrypt by 4096 bytes
            Do While lngIndex < lngFileLen
                intLen = fsEncrypted.Read(bytInRead, 0, 4096)
                cStream.Write(bytInRead, 0, intLen)
                lngIndex = Convert.ToInt32(lngIndex + intLen / desProvider.BlockSize * desProvider.BlockSize)
            Loop
            ' With a wrong key the padding check fails here and False is returned, while the
            ' output file may already hold decrypted bytes.
            cStream.Close()
            fsEncrypted.Close()
            fsDecrypted.Close()
            Return True
        Catch ex As Exception
            Dim v As New clsException(ex, True, True, Me.ToString)
            Return False
        Finally
            If fsEncrypted IsNot Nothing Then fsEncrypted.Close()
            If fsDecrypted IsNot Nothing Then fsDecrypted.Close()
        End Try
    End Function
End Class
