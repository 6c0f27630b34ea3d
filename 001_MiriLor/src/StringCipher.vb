Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts and decrypts text with a pass phrase: AES with a key derived from the phrase, a fresh
''' IV in front of the cipher text, all in Base64.
''' </summary>
Public NotInheritable Class StringCipher

    Private ReadOnly key As Byte()

    Public Sub New(ByVal passPhrase As String)
        Using derive As New Rfc2898DeriveBytes(passPhrase, Encoding.UTF8.GetBytes("StringCipher"), 1000)
            key = derive.GetBytes(32)
        End Using
    End Sub

    Public Function Encrypt(ByVal plainText As String) As String
        Using aes As Aes = Aes.Create()
            aes.Key = key
            aes.GenerateIV()
            Using output As New MemoryStream()
                output.Write(aes.IV, 0, aes.IV.Length)
                Using crypto As New CryptoStream(output, aes.CreateEncryptor(), CryptoStreamMode.Write)
                    Dim data As Byte() = Encoding.UTF8.GetBytes(plainText)
                    crypto.Write(data, 0, data.Length)
                End Using
                Return Convert.ToBase64String(output.ToArray())
            End Using
        End Using
    End Function

    Public Function Decrypt(ByVal cipherText As String) As String
        Dim data As Byte() = Convert.FromBase64String(cipherText)
        Using aes As Aes = Aes.Create()
            aes.Key = key
            Dim iv(15) As Byte
            If data.Length < iv.Length Then Throw New CryptographicException("The text is too short.")
            Array.Copy(data, iv, iv.Length)
            aes.IV = iv
            Using input As New MemoryStream(data, iv.Length, data.Length - iv.Length)
                Using crypto As New CryptoStream(input, aes.CreateDecryptor(), CryptoStreamMode.Read)
                    Using reader As New StreamReader(crypto, Encoding.UTF8)
                        Return reader.ReadToEnd()
                    End Using
                End Using
            End Using
        End Using
    End Function

End Class
