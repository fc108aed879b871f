Imports System.Security.Cryptography
Imports System.IO


Public Class Crypto
    ''' <summary>
    ''' EncryptToDES 데이터 암호화
    ''' </summary> 
    Public Shared Function EncryptDES(ByVal plain_text As String, ByVal desKey() As Byte) As String

        ' Null or empty text is rejected before any stream is built, so an empty string never
        ' produces ciphertext.
        If String.IsNullOrEmpty(plain_text) Then
            Throw New ArgumentException("The string which needs to be encrypted can not be null.")
        End If
        ' The same 8 bytes are passed as both key and IV to CreateEncryptor, so DecryptDES must be
        ' given exactly the same array to recover the text.
        If Not (8 = desKey.Length) Then
            Throw New Exception("Invalid key. Key length must be 8 byte.")
        End If

        Dim cryptoProvider As New DESCryptoServiceProvider
        Dim memStream As New System.IO.MemoryStream()
        Dim cryptStream As New CryptoStream(memStream, cryptoProvider.CreateEncryptor(desKey, desKey), CryptoStreamMode.Write)
        Dim writer As New StreamWriter(cryptStream)

        writer.Write(plain_text)
        ' The writer must be flushed before FlushFinalBlock so its buffered characters reach the
        ' CryptoStream. The final block is then padded to 8 bytes; for example, 5 ASCII characters
        ' become 8 bytes, which is 12 Base64 characters.
        writer.Flush()
        cryptStream.FlushFinalBlock()
        writer.Flush()

        ' GetBuffer can return more bytes than were written, so only the first Length bytes are
        ' encoded.
        Return System.Convert.ToBase64String(memStream.GetBuffer(), 0, CInt(memStream.Length))
    End Function

    ''' <summary>
    ''' DecryptToDES 데이터 복호화
    ''' </summary> 
    Public Shared Function DecryptDES(ByVal cypher_text As String, ByVal desKey() As Byte) As String

        If String.IsNullOrEmpty(cypher_text) Then
            Throw New ArgumentNullException("The string which needs to be decrypted can not be null.")
        End If
        If Not (8 = desKey.Length) Then
            Throw New Exception("Invalid key. Key length must be 8 byte.")
        End If

        Dim cryptoProvider As New DESCryptoServiceProvider
        ' Malformed Base64 throws here, outside the Try below.
        Dim memStream As New MemoryStream(System.Convert.FromBase64String(cypher_text))
        Dim cryptStream As New CryptoStream(memStream, cryptoProvider.CreateDecryptor(desKey, desKey), CryptoStreamMode.Read)
        Dim reader As New StreamReader(cryptStream)

        ' Any error raised while decrypting the stream, such as a key that does not match, returns
        ' an empty string instead of propagating.
        Try
            Return reader.ReadToEnd()
        Catch ex As Exception
            Return ""
        End Try

    End Function
End Class
