Imports System
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports RijndaelManagedEncryptDecrypt
Public NotInheritable Class Encryption


#Region " DES"

    Private Shared KEY_64() As Byte = {1, 2, 3, 4, 5, 6, 7, 8}
    Private Shared IV_64() As Byte = {1, 2, 3, 4, 5, 6, 7, 8}

#End Region

#Region "Triple DES"

    Private Shared KEY_192() As Byte = {1, 2, 3, 4, 5, 6, 7, 8, 9, _
                                        10, 11, 12, 13, 14, 15, 16, 17, _
                                        18, 19, 20, 21, 22, 23, 24}
    Private Shared IV_192() As Byte = {1, 2, 3, 4, 5, 6, 7, 8, 9, _
                                       10, 11, 12, 13, 14, 15, 16, 17, 18, _
                                       19, 20, 21, 22, 23, 24}
#End Region

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Creates a new instance
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Private Sub New()
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Encrypts a string using DES with a static key and IV
    ''' </summary>
    ''' <returns>Encrypted string safe for URL transfer</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function Encrypt(ByVal value As String) As String

        If value <> "" Then

            Dim des As _
             New DESCryptoServiceProvider
            Dim mStream As New _
              MemoryStream()
            Dim encStream As New _
              CryptoStream(mStream, des.CreateEncryptor _
              (KEY_64, IV_64), CryptoStreamMode.Write)

            Dim wr As New StreamWriter(encStream)
            wr.Write(value)
            wr.Flush()
            encStream.FlushFinalBlock()
            mStream.Flush()


            Encrypt = Convert.ToBase64String(mStream.GetBuffer(), 0, _
               Convert.ToInt32(mStream.Length))

        Else

            Encrypt = ""

        End If

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Encrypts a string using the Rijndael helper for Dratarel Excise
    ''' </summary>
    ''' <returns>Encrypted string</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function Encrypt_DratarelExcise(ByVal value As String) As String

        Encrypt_DratarelExcise = String.Empty

        If value <> "" Then
            Encrypt_DratarelExcise = CryptoRijndaelManagedEncryptDecrypt.EncryptData(value)
        End If

    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Decrypts a string using DES with a static key and IV
    ''' </summary>
    ''' <returns>Decrypted String</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function Decrypt(ByVal value As String) As String
        If value <> "" Then
            Using des As New DESCryptoServiceProvider
                Dim byInput As Byte() = Convert.FromBase64String(value)
                Dim mStream As _
                  New MemoryStream(byInput)
                Using decStream As _
                  New CryptoStream(mStream, des.CreateDecryptor _
                  (KEY_64, IV_64), CryptoStreamMode.Read)

                    Using rd As New StreamReader(decStream)

                        Decrypt = rd.ReadToEnd
                    End Using
                End Using
            End Using

        Else
            Decrypt = ""
        End If
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Decrypts a string using the Rijndael helper for Dratarel Excise.
    ''' </summary>
    ''' <returns>Decrypted String</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function Decrypt_DratarelExcise(ByVal value As String) As String
        Decrypt_DratarelExcise = String.Empty

        If value <> "" Then
            Decrypt_DratarelExcise = CryptoRijndaelManagedEncryptDecrypt.DecryptData(value)
        End If
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Encrypts a string using Triple DES with a static key and IV
    ''' </summary>
    ''' <returns>Encrypted string safe for URL transfer</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function EncryptTripleDES(ByVal value As String) As String

        EncryptTripleDES = ""

        If value <> "" Then
            Dim T As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider()

            Dim MSEncrypt As New MemoryStream
            Dim objDESEncrypt As ICryptoTransform = T.CreateEncryptor(KEY_192, IV_192)

            Dim input As Byte() = Encoding.UTF8.GetBytes(value)
            EncryptTripleDES = Convert.ToBase64String(objDESEncrypt.TransformFinalBlock(input, 0, input.Length))
        End If

        Return EncryptTripleDES
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Decrypts a string using Triple DES with a static key and IV
    ''' </summary>
    ''' <returns>Decrypted String</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function DecryptTripleDES(ByVal value As String) As String

        DecryptTripleDES = ""

        If value <> "" Then

            Dim T As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider()


            Dim objDESEncrypt As ICryptoTransform = T.CreateDecryptor(KEY_192, IV_192)

            Dim input As Byte() = Convert.FromBase64String(value)

            DecryptTripleDES = Encoding.UTF8.GetString(objDESEncrypt.TransformFinalBlock(input, 0, input.Length))

        End If

        Return DecryptTripleDES
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets an MD5 String
    ''' </summary>
    ''' <param name="psIndata">Source string to get MD5 has from</param>
    ''' <returns>MD5 Hash string</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetMD5String(ByVal psIndata As String) As String
        Dim x As MD5CryptoServiceProvider = New MD5CryptoServiceProvider
        Dim data() As Byte = New System.Text.ASCIIEncoding().GetBytes(psIndata)

        x.ComputeHash(data)

        Return Convert.ToBase64String(x.Hash)
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Gets a SHA-256 hash string for Dratarel Excise
    ''' </summary>
    ''' <param name="psIndata">Source string to get the hash from</param>
    ''' <returns>Hash string</returns>
    ''' -----------------------------------------------------------------------------
    Public Shared Function GetMD5String_DratarelExcise(ByVal psIndata As String) As String
        Dim shaEncrypt As Object = New SHA256CryptoServiceProvider
        Dim data As Byte() = New System.Text.ASCIIEncoding().GetBytes(psIndata)

        shaEncrypt.ComputeHash(data)

        Return Convert.ToBase64String(shaEncrypt.Hash)
    End Function

End Class
