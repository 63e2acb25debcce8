''' <summary>
''' Encrypts and decrypts strings with DES: the text is taken as UTF-8 bytes and the cipher travels
''' as Base64. Before every transform, SetKey hashes the pass phrase with MD5 and writes the key and
''' IV into the one provider the instance holds, so each call uses the phrase it was given. Decrypt
''' returns an empty string for an empty cipher.
''' </summary>
Public Class Crypto

    Public Enum Providers
        DES
    End Enum

    Private m_provider As SymmetricAlgorithm

    Public Sub New(ByVal provider As Providers)
        m_provider = New DESCryptoServiceProvider
    End Sub

    Public Function Encrypt(ByVal plain As String, ByVal key As String) As String
        Dim b As Byte() = Encoding.UTF8.GetBytes(plain)
        Return Convert.ToBase64String(SetKey(key).CreateEncryptor().TransformFinalBlock(b, 0, b.Length))
    End Function

    Public Function Decrypt(ByVal cipher As String, ByVal key As String) As String
        If cipher = "" Then Return ""
        Dim b As Byte() = Convert.FromBase64String(cipher)
        Return Encoding.UTF8.GetString(SetKey(key).CreateDecryptor().TransformFinalBlock(b, 0, b.Length))
    End Function

    'key and iv from the hash of the pass phrase
    Private Function SetKey(ByVal key As String) As SymmetricAlgorithm
        Dim h As Byte() = MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(key))
        m_provider.Key = h.Take(8).ToArray()
        ' MD5 gives 16 bytes: bytes 0 to 7 become the 8-byte DES key and bytes 8 to 15 the 8-byte
        ' IV.
        m_provider.IV = h.Skip(8).ToArray()
        Return m_provider
    End Function

End Class
