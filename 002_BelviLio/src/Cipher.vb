Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Symmetric text encryption with a key given as text (DataAccess2.EncryptIt and DecryptIt):
''' TripleDES over UTF-8, the key taken from the SHA-256 hash of the key text, the result as
''' base64. Decrypting with another key throws CryptographicException.
''' </summary>
Public NotInheritable Class Cipher

    Private ReadOnly algorithm As New TripleDESCryptoServiceProvider()

    Public Sub New(ByVal key As String)
        Using sha As New SHA256Managed()
            Dim hash() As Byte = sha.ComputeHash(Encoding.UTF8.GetBytes(If(key, "")))
            algorithm.Key = hash.Take(24).ToArray()
            algorithm.IV = hash.Skip(24).Take(8).ToArray()
        End Using
    End Sub

    ''' <summary>Encrypts the text.</summary>
    Public Function EncryptData(ByVal plainText As String) As String
        Dim data() As Byte = Encoding.UTF8.GetBytes(plainText)
        Return Convert.ToBase64String(algorithm.CreateEncryptor().TransformFinalBlock(data, 0, data.Length))
    End Function

    ''' <summary>Decrypts text made by EncryptData with the same key.</summary>
    Public Function DecryptData(ByVal encryptedText As String) As String
        Dim data() As Byte = Convert.FromBase64String(encryptedText)
        Return Encoding.UTF8.GetString(algorithm.CreateDecryptor().TransformFinalBlock(data, 0, data.Length))
    End Function
End Class
