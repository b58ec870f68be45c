Imports System.Security.Cryptography
Imports System.Text

'AES with a 256-bit key taken from the SHA-256 hash of the key string. Each result carries its
'random IV in its first 16 bytes, so DecryptData needs only the key.
Public Class SimpleAes
    Private ReadOnly aesKey As Byte()

    Public Sub New(ByVal key As String)
        Using sha As SHA256 = SHA256.Create()
            aesKey = sha.ComputeHash(Encoding.UTF8.GetBytes(key))
        End Using
    End Sub

    Public Function EncryptData(ByVal data As Byte()) As Byte()
        Using cipher As Aes = Aes.Create()
            cipher.Key = aesKey
            Using transform As ICryptoTransform = cipher.CreateEncryptor()
                Return cipher.IV.Concat(transform.TransformFinalBlock(data, 0, data.Length)).ToArray()
            End Using
        End Using
    End Function

    Public Function DecryptData(ByVal data As Byte()) As Byte()
        Using cipher As Aes = Aes.Create()
            cipher.Key = aesKey
            cipher.IV = data.Take(16).ToArray()
            Using transform As ICryptoTransform = cipher.CreateDecryptor()
                Return transform.TransformFinalBlock(data, 16, data.Length - 16)
            End Using
        End Using
    End Function
End Class
