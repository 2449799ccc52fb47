Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' Encrypts and decrypts the remoting streams with AES under a key derived from the connection's
''' key string. Without a key, streams pass through unchanged.
''' </summary>
Friend Class encryption
  ''' <summary>
  ''' Holds the SHA-256 of the key string's UTF-8 bytes, 32 bytes, so AES runs with a 256-bit key.
  ''' It stays Nothing with the parameterless constructor, and then both methods return their input.
  ''' </summary>
  Private ReadOnly m_key() As Byte

  Public Sub New()
  End Sub

  Public Sub New(ByVal key As String)
    Using sha As SHA256 = SHA256.Create()
      m_key = sha.ComputeHash(System.Text.Encoding.UTF8.GetBytes(key))
    End Using
  End Sub

  ''' <summary>A fresh IV, then the cipher text.</summary>
  Public Function Encrypt(ByVal input As Stream) As Stream
    If m_key Is Nothing Then Return input
    Using aes As Aes = Aes.Create()
      aes.Key = m_key
      ' A new IV is made for each message and written unencrypted in front; Decrypt reads these
      ' first 16 bytes back.
      aes.GenerateIV()
      Dim output As New MemoryStream()
      output.Write(aes.IV, 0, aes.IV.Length)
      Using transform As ICryptoTransform = aes.CreateEncryptor()
        Dim cipher() As Byte = ReadAll(input)
        ' The whole input is encrypted in one call with the Aes defaults of CBC and PKCS7 padding:
        ' 20 bytes become 32, or 48 with the IV.
        cipher = transform.TransformFinalBlock(cipher, 0, cipher.Length)
        output.Write(cipher, 0, cipher.Length)
      End Using
      ' Rewound so the next reader starts at the IV.
      output.Position = 0
      Return output
    End Using
  End Function

  Public Function Decrypt(ByVal input As Stream) As Stream
    If m_key Is Nothing Then Return input
    ' Needs at least 16 bytes, or the IV copy throws.
    Dim data() As Byte = ReadAll(input)
    Using aes As Aes = Aes.Create()
      aes.Key = m_key
      Dim iv(15) As Byte
      Array.Copy(data, iv, iv.Length)
      aes.IV = iv
      Using transform As ICryptoTransform = aes.CreateDecryptor()
        Return New MemoryStream(transform.TransformFinalBlock(data, iv.Length, data.Length - iv.Length))
      End Using
    End Using
  End Function

  Private Shared Function ReadAll(ByVal input As Stream) As Byte()
    Using buffer As New MemoryStream()
      ' Copies from the stream's current position to its end.
      input.CopyTo(buffer)
      Return buffer.ToArray()
    End Using
  End Function
End Class
