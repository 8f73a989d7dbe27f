Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Agent
    'AES encryption of text under a key string; the result is Base64 text (IV followed by ciphertext)
    Public Class Symmetric

        ''' <summary>
        ''' One fixed salt for every key string, so a key string always derives the same AES key;
        ''' DecodeSYM depends on this, since only the IV is stored with the data.
        ''' </summary>
        Private Shared ReadOnly Salt As Byte() = Encoding.UTF8.GetBytes("IdentityVault.Symmetric")

        Public Function EncodeSYM(ByVal strText As String, ByVal strKey As String) As String
            Using objAes As Aes = CreateAes(strKey)
                ' A new random IV on each call means the same text encrypts to different Base64
                ' each time, so stored values can only be compared after decrypting.
                objAes.GenerateIV()
                Using objStream As New MemoryStream
                    objStream.Write(objAes.IV, 0, objAes.IV.Length)
                    Using objCrypto As New CryptoStream(objStream, objAes.CreateEncryptor(), CryptoStreamMode.Write)
                        Dim bytText As Byte() = Encoding.UTF8.GetBytes(strText)
                        objCrypto.Write(bytText, 0, bytText.Length)
                    End Using
                    ' This read comes after the CryptoStream's Using ends because disposing it
                    ' writes the final padded block; ToArray still works on the closed
                    ' MemoryStream.
                    Return Convert.ToBase64String(objStream.ToArray())
                End Using
            End Using
        End Function

        Public Function DecodeSYM(ByVal strText As String, ByVal strKey As String) As String
            Dim bytData As Byte() = Convert.FromBase64String(strText)
            Using objAes As Aes = CreateAes(strKey)
                ' AES blocks are 128 bits, so the first 16 bytes are the IV. For example, 5 bytes
                ' of text pad to one 16-byte block, giving 32 bytes in all and 44 Base64
                ' characters.
                Dim bytIV(objAes.BlockSize \ 8 - 1) As Byte
                Array.Copy(bytData, bytIV, bytIV.Length)
                objAes.IV = bytIV
                Using objDecryptor As ICryptoTransform = objAes.CreateDecryptor()
                    Dim bytText As Byte() = objDecryptor.TransformFinalBlock(bytData, bytIV.Length, bytData.Length - bytIV.Length)
                    Return Encoding.UTF8.GetString(bytText)
                End Using
            End Using
        End Function

        Private Shared Function CreateAes(ByVal strKey As String) As Aes
            Dim objAes As Aes = Aes.Create()
            ' PBKDF2 with 1000 iterations gives 32 bytes, an AES-256 key. The caller owns the
            ' returned Aes and disposes it through Using.
            Using objDerive As New Rfc2898DeriveBytes(strKey, Salt, 1000)
                objAes.Key = objDerive.GetBytes(32)
            End Using
            Return objAes
        End Function

    End Class
End Namespace
