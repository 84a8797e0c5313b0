/*
 * Encrypts UTF-8 text to IV-prefixed AES bytes and back, deriving the 32-byte key from the pass
 * phrase on each call. The output of EncryptStringToBytes is the input format of
 * DecryptStringFromBytes.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace FENRIZA.Shared.Security
{
    /// <summary>
    /// FIPS-approved text cipher: AES-256-CBC (AesCryptoServiceProvider) with a fresh IV in front of the
    /// cipher bytes. The key comes from appSetting "AESEncryptionPassPhrase".
    /// </summary>
    public static class AESEncryption
    {
        public static byte[] EncryptStringToBytes(string plainText)
        {
            if (plainText == null)
                throw new ArgumentNullException("plainText");
            using (AesCryptoServiceProvider aes = new AesCryptoServiceProvider())
            {
                aes.Key = KeySettings.Derive("AESEncryptionPassPhrase", 32);
                // A new IV per call makes equal texts encrypt differently. It is stored as the
                // first 16 bytes so decryption can recover it.
                aes.GenerateIV();
                byte[] data = Encoding.UTF8.GetBytes(plainText);
                using (ICryptoTransform encryptor = aes.CreateEncryptor())
                {
                    byte[] cipher = encryptor.TransformFinalBlock(data, 0, data.Length);
                    byte[] result = new byte[aes.IV.Length + cipher.Length];
                    Buffer.BlockCopy(aes.IV, 0, result, 0, aes.IV.Length);
                    Buffer.BlockCopy(cipher, 0, result, aes.IV.Length, cipher.Length);
                    return result;
                }
            }
        }

        public static string DecryptStringFromBytes(byte[] cipherText)
        {
            // 32 bytes is the shortest valid input: a 16-byte IV plus one padded block. Even empty
            // text pads to one block, and "hello" (5 bytes) gives 16 + 16 = 32 bytes.
            if (cipherText == null || cipherText.Length < 32)
                throw new ArgumentException("The cipher text is too short.", "cipherText");
            using (AesCryptoServiceProvider aes = new AesCryptoServiceProvider())
            {
                aes.Key = KeySettings.Derive("AESEncryptionPassPhrase", 32);
                byte[] iv = new byte[16];
                Buffer.BlockCopy(cipherText, 0, iv, 0, 16);
                aes.IV = iv;
                using (ICryptoTransform decryptor = aes.CreateDecryptor())
                {
                    // The bytes after the IV are the cipher. A wrong key or altered bytes usually
                    // fail the padding check and throw CryptographicException.
                    return Encoding.UTF8.GetString(decryptor.TransformFinalBlock(cipherText, 16, cipherText.Length - 16));
                }
            }
        }
    }
}
