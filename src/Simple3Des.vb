Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' TripleDES with a key derived from the key string; the cipher text is base64. Text that was not
''' made with the same key fails with a CryptographicException.
''' </summary>
Public NotInheritable Class Simple3Des
    Private TripleDes As New TripleDESCryptoServiceProvider

    Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
        Dim hash() As Byte = New SHA1CryptoServiceProvider().ComputeHash(Encoding.Unicode.GetBytes(key))
        ' SHA-1 gives 20 bytes, and ReDim Preserve keeps the first length bytes or appends zero
        ' bytes when length is larger. The default 24-byte key therefore gets the 20 hash bytes
        ' followed by 4 zeros, and the 8-byte IV gets the first 8.
        ReDim Preserve hash(length - 1)
        Return hash
    End Function

    Public Sub New(ByVal key As String)
        TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
        ' The IV comes from a constant, so any instance built with the same key string decrypts
        ' what another one encrypted; modGlobals depends on this because it makes a new instance
        ' for each call.
        TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
    End Sub

    Public Function EncryptData(ByVal plaintext As String) As String
        ' UTF-16 gives two bytes per character, and DecryptData decodes with the same encoding.
        Dim plaintextBytes() As Byte = Encoding.Unicode.GetBytes(plaintext)
        Dim ms As New MemoryStream
        Dim encStream As New CryptoStream(ms, TripleDes.CreateEncryptor(), CryptoStreamMode.Write)
        encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
        ' FlushFinalBlock pads and writes the last block; without it, ms would lack the final
        ' bytes. For example, "ab" is 4 bytes, padded to one 8-byte block, which is 12 base64
        ' characters.
        encStream.FlushFinalBlock()
        Return Convert.ToBase64String(ms.ToArray)
    End Function

    Public Function DecryptData(ByVal encryptedtext As String) As String
        Dim encryptedBytes() As Byte
        Try
            encryptedBytes = Convert.FromBase64String(encryptedtext)
        Catch ex As FormatException
            Throw New CryptographicException("The text is not base64.", ex)
        End Try
        Dim ms As New MemoryStream
        Dim decStream As New CryptoStream(ms, TripleDes.CreateDecryptor(), CryptoStreamMode.Write)
        decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
        decStream.FlushFinalBlock()
        Return Encoding.Unicode.GetString(ms.ToArray)
    End Function
End Class
