' Encrypts and decrypts project text with AES keyed by a string. cipher hashes the key string with
' SHA-256 into a 32-byte key and takes the first 16 bytes as IV, so Decripta reverses Cripta only
' with the same key string.
Imports System.Security.Cryptography

''' <summary>
''' The project files' encryption: AES keyed by the key string given (its SHA-256 hash).
''' </summary>
Public Module Enc

    Private Function cipher(ByVal key As String) As Aes
        Dim c As Aes = Aes.Create()
        Using sha As SHA256 = SHA256.Create()
            c.Key = sha.ComputeHash(System.Text.Encoding.ASCII.GetBytes(key))
        End Using
        c.IV = c.Key.Take(16).ToArray
        Return c
    End Function

    Public Function Cripta(ByVal key As String, ByVal text As String) As Byte()
        ' ASCII encoding turns non-ASCII characters into "?", which decryption cannot restore.
        Dim data As Byte() = System.Text.Encoding.ASCII.GetBytes(text)
        Using c As Aes = cipher(key)
            Return c.CreateEncryptor.TransformFinalBlock(data, 0, data.Length)
        End Using
    End Function

    Public Function Decripta(ByVal key As String, ByVal data As Byte()) As String
        Using c As Aes = cipher(key)
            Return System.Text.Encoding.ASCII.GetString(c.CreateDecryptor.TransformFinalBlock(data, 0, data.Length))
        End Using
    End Function

End Module
