Imports System.Security.Cryptography
Imports System.Text

Namespace Torritix.Security

    Public Enum Algorithm
        RSA = 0
    End Enum

    ''' <summary>
    ''' Reversible encryption of short secrets such as speed-login PINs. The cipher text is the same for the same
    ''' text and key, so an encrypted value can be looked up in the database. AES-256-CBC, PKCS7, key = SHA-256 of
    ''' the key text, IV = first 16 bytes of SHA-256 of "IV:" + key text, result in Base64.
    ''' Algorithm.RSA is the name the stored speed logins carry; it uses the key text of My.Settings.SpeedLoginKey.
    ''' </summary>
    Public NotInheritable Class Encryption

        Private Sub New()
        End Sub

        Public Shared Function Encrypt(pText As String, pAlgorithm As Algorithm) As String
            Return EncryptWithKey(pText, KeyTextOf(pAlgorithm))
        End Function

        Public Shared Function Decrypt(pCipherText As String, pAlgorithm As Algorithm) As String
            Return DecryptWithKey(pCipherText, KeyTextOf(pAlgorithm))
        End Function

        Private Shared Function KeyTextOf(pAlgorithm As Algorithm) As String
            Return Global.My.Settings.SpeedLoginKey
        End Function

        Friend Shared Function EncryptWithKey(pText As String, pKeyText As String) As String
            If pText Is Nothing Then Return Nothing
            Using aes = CreateAes(pKeyText), enc = aes.CreateEncryptor()
                Dim data = Encoding.UTF8.GetBytes(pText)
                Return Convert.ToBase64String(enc.TransformFinalBlock(data, 0, data.Length))
            End Using
        End Function

        Friend Shared Function DecryptWithKey(pCipherText As String, pKeyText As String) As String
            If pCipherText Is Nothing Then Return Nothing
            Using aes = CreateAes(pKeyText), dec = aes.CreateDecryptor()
                Dim data = Convert.FromBase64String(pCipherText)
                Return Encoding.UTF8.GetString(dec.TransformFinalBlock(data, 0, data.Length))
            End Using
        End Function

        Private Shared Function CreateAes(pKeyText As String) As System.Security.Cryptography.Aes
            Dim aes = System.Security.Cryptography.Aes.Create()
            aes.Mode = CipherMode.CBC
            aes.Padding = PaddingMode.PKCS7
            Using sha = SHA256.Create()
                aes.Key = sha.ComputeHash(Encoding.UTF8.GetBytes(pKeyText))
                aes.IV = sha.ComputeHash(Encoding.UTF8.GetBytes("IV:" & pKeyText)).Take(16).ToArray()
            End Using
            Return aes
        End Function

    End Class

End Namespace

Namespace Torritix.Common

    ''' <summary>Decrypts the clinic names the database stores encrypted (same scheme as Security.Encryption, key My.Settings.ClinicNameKey).</summary>
    Public NotInheritable Class CryptHelper

        Private Sub New()
        End Sub

        ''' <summary>The clear clinic name; a value that is not cipher text of this scheme is returned as it is.</summary>
        Public Shared Function fPviDecrypt(pValue As String) As String
            If String.IsNullOrEmpty(pValue) Then Return pValue
            Try
                Return Global.Torritix.Security.Encryption.DecryptWithKey(pValue, Global.My.Settings.ClinicNameKey)
            Catch ex As FormatException
                Return pValue
            Catch ex As System.Security.Cryptography.CryptographicException
                Return pValue
            End Try
        End Function

    End Class

End Namespace
