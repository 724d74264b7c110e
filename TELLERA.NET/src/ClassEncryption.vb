Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts the account password that TELLERA.NET keeps in Files\Account.xml and that the Delivery
''' Checker reads back. AES-256, its key the SHA-256 hash of the number both programs pass
''' (1290700); a random IV goes in front of the cipher text and the whole is Base64 text.
''' </summary>
Public Class ClassEncryption
    Private ReadOnly keyBytes As Byte()

    Public Sub New(ByVal key As Long)
        Using sha As SHA256 = SHA256.Create()
            keyBytes = sha.ComputeHash(Encoding.UTF8.GetBytes(key.ToString(Globalization.CultureInfo.InvariantCulture)))
        End Using
    End Sub

    Public Function EncryptData(ByVal plainText As String) As String
        Using cipher As Aes = Aes.Create()
            cipher.Key = keyBytes
            cipher.GenerateIV()
            Dim data As Byte() = Encoding.UTF8.GetBytes(plainText)
            Using encryptor As ICryptoTransform = cipher.CreateEncryptor()
                Dim encrypted As Byte() = encryptor.TransformFinalBlock(data, 0, data.Length)
                Return Convert.ToBase64String(cipher.IV.Concat(encrypted).ToArray())
            End Using
        End Using
    End Function

    ''' <summary>Throws (FormatException, CryptographicException) on text that EncryptData did not write.</summary>
    Public Function DecryptData(ByVal encryptedText As String) As String
        Dim data As Byte() = Convert.FromBase64String(encryptedText)
        Using cipher As Aes = Aes.Create()
            cipher.Key = keyBytes
            cipher.IV = data.Take(16).ToArray()
            Using decryptor As ICryptoTransform = cipher.CreateDecryptor()
                Return Encoding.UTF8.GetString(decryptor.TransformFinalBlock(data, 16, data.Length - 16))
            End Using
        End Using
    End Function
End Class
