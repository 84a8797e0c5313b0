Imports System.Configuration
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Namespace Global.RijndaelManagedEncryptDecrypt

    ''' <summary>
    ''' Rijndael (AES, 256-bit key, CBC) encryption of strings for the Dratarel/Excise data.
    ''' The key is derived (PBKDF2) from the pass phrase in the appSettings key "DratarelExcisePassPhrase"
    ''' of the running program's config file; no key is built in. Each result is Base64 of a fresh
    ''' random 16-byte IV followed by the cipher text.
    ''' </summary>
    Public NotInheritable Class CryptoRijndaelManagedEncryptDecrypt

        ''' <summary>
        ''' This is the appSettings key name that GetKey reads the pass phrase from.
        ''' </summary>
        Public Const PassPhraseSetting As String = "DratarelExcisePassPhrase"

        ''' <summary>
        ''' The salt and iteration count are fixed, so the same pass phrase always yields the same
        ''' key. Changing either one changes the key, and text encrypted before can no longer be
        ''' decrypted.
        ''' </summary>
        Private Shared ReadOnly Salt As Byte() = Encoding.ASCII.GetBytes("ElvaRo.DratarelExcise")
        Private Const Iterations As Integer = 10000

        ''' <summary>
        ''' The private constructor means the class is used only through its Shared functions.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Reads the pass phrase on every call and derives 32 bytes, matching KeySize 256. A
        ''' missing or empty setting throws ConfigurationErrorsException before any cipher work
        ''' starts.
        ''' </summary>
        Private Shared Function GetKey() As Byte()
            Dim lsPass As String = ConfigurationManager.AppSettings(PassPhraseSetting)
            If String.IsNullOrEmpty(lsPass) Then
                Throw New ConfigurationErrorsException("The appSettings key '" & PassPhraseSetting & "' is not set; Dratarel/Excise data cannot be encrypted or decrypted.")
            End If
            Using kdf As New Rfc2898DeriveBytes(lsPass, Salt, Iterations)
                Return kdf.GetBytes(32)
            End Using
        End Function

        Public Shared Function EncryptData(ByVal value As String) As String
            Using aes As New RijndaelManaged()
                aes.KeySize = 256
                aes.BlockSize = 128
                aes.Mode = CipherMode.CBC
                aes.Padding = PaddingMode.PKCS7
                aes.Key = GetKey()
                ' A new random IV is made on each call, so encrypting the same text twice gives
                ' different results. DecryptData recovers the IV from the first 16 bytes.
                aes.GenerateIV()
                ' A Nothing value is encrypted as the empty string, so decrypting the result
                ' returns empty text rather than Nothing.
                Dim input As Byte() = Encoding.UTF8.GetBytes(If(value, ""))
                Using enc As ICryptoTransform = aes.CreateEncryptor()
                    Dim cipher As Byte() = enc.TransformFinalBlock(input, 0, input.Length)
                    ' VB arrays are declared by upper bound, hence the -1. Example: "abc" is 3
                    ' UTF-8 bytes, which PKCS7 pads to one 16-byte block, so the output is 16 IV
                    ' bytes plus 16 cipher bytes, 32 bytes, or 44 Base64 characters.
                    Dim output(aes.IV.Length + cipher.Length - 1) As Byte
                    Buffer.BlockCopy(aes.IV, 0, output, 0, aes.IV.Length)
                    Buffer.BlockCopy(cipher, 0, output, aes.IV.Length, cipher.Length)
                    Return Convert.ToBase64String(output)
                End Using
            End Using
        End Function

        Public Shared Function DecryptData(ByVal value As String) As String
            Dim data As Byte() = Convert.FromBase64String(value)
            ' The smallest valid input is 32 bytes: the 16-byte IV plus one padded block, since
            ' even empty text pads to a full block. Every valid length is a multiple of 16.
            If data.Length < 32 OrElse data.Length Mod 16 <> 0 Then
                Throw New CryptographicException("The data is not a Dratarel/Excise cipher text.")
            End If
            Using aes As New RijndaelManaged()
                aes.KeySize = 256
                aes.BlockSize = 128
                aes.Mode = CipherMode.CBC
                aes.Padding = PaddingMode.PKCS7
                aes.Key = GetKey()
                Dim iv(15) As Byte
                Buffer.BlockCopy(data, 0, iv, 0, 16)
                aes.IV = iv
                Using dec As ICryptoTransform = aes.CreateDecryptor()
                    ' Only the bytes after the IV are decrypted. A wrong pass phrase or altered
                    ' data usually fails the PKCS7 padding check with CryptographicException.
                    Return Encoding.UTF8.GetString(dec.TransformFinalBlock(data, 16, data.Length - 16))
                End Using
            End Using
        End Function
    End Class

End Namespace
