' Computes a file's MD5 digest as a lowercase hex string, reading the file through a shared-read
' stream.
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography

Module FileHashing

    Function ComputeFileHash(ByVal filename As String) As String

        Dim md5 As New MD5CryptoServiceProvider

        'Freigabe der Datei
        Dim fs As New System.IO.FileStream(filename, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read, 8192)
        md5.ComputeHash(fs)
        fs.Close()
        Dim result As Byte() = md5.Hash
        Dim sb As New StringBuilder
        For Each b As Byte In result
            ' Each byte gives two lowercase hex digits (10 becomes 0a), so the 16-byte hash makes
            ' 32 characters.
            sb.Append(String.Format("{0:x2}", b))
        Next
        Dim final As String = sb.ToString()
        md5.Dispose()
        Return final
    End Function
End Module
