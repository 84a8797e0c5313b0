/*
 * Encrypts UTF-8 text to Base64 Triple DES cipher text and back. Both directions get their
 * provider from Create, which sets key and IV from the same derived bytes, so EncryptPlainString
 * output decrypts with DecryptPlainString.
 */
using System;
using System.Security.Cryptography;
using System.Text;

namespace FENRIZA.Shared.Security
{
    /// <summary>
    /// The non-FIPS text cipher: Triple DES over UTF-8 text, Base64 out. Key and IV come from appSetting
    /// "WebMonitorCryptoPassPhrase", so the same text always encrypts alike.
    /// </summary>
    public static class WebMonitorCrypto
    {
        public static string EncryptPlainString(string plainString)
        {
            if (plainString == null)
                throw new ArgumentNullException("plainString");
            using (TripleDESCryptoServiceProvider des = Create())
            using (ICryptoTransform encryptor = des.CreateEncryptor())
            {
                byte[] data = Encoding.UTF8.GetBytes(plainString);
                // Text of n bytes pads to (n/8+1)*8 cipher bytes before Base64; for example, both
                // 10 bytes and 8 bytes give 16.
                return Convert.ToBase64String(encryptor.TransformFinalBlock(data, 0, data.Length));
            }
        }

        public static string DecryptPlainString(string encryptedString)
        {
            if (encryptedString == null)
                throw new ArgumentNullException("encryptedString");
            using (TripleDESCryptoServiceProvider des = Create())
            using (ICryptoTransform decryptor = des.CreateDecryptor())
            {
                // Spaces become '+' again, undoing any form or URL decoding of the Base64 text.
                byte[] data = Convert.FromBase64String(encryptedString.Replace(" ", "+"));
                return Encoding.UTF8.GetString(decryptor.TransformFinalBlock(data, 0, data.Length));
            }
        }

        private static TripleDESCryptoServiceProvider Create()
        {
            // The 32 derived bytes are split: bytes 0–23 form the 24-byte key and bytes 24–31 the
            // 8-byte IV.
            byte[] material = KeySettings.Derive("WebMonitorCryptoPassPhrase", 32);
            byte[] key = new byte[24];
            byte[] iv = new byte[8];
            Buffer.BlockCopy(material, 0, key, 0, 24);
            Buffer.BlockCopy(material, 24, iv, 0, 8);
            // The caller owns the returned provider and must dispose it.
            TripleDESCryptoServiceProvider des = new TripleDESCryptoServiceProvider();
            des.Key = key;
            des.IV = iv;
            return des;
        }
    }
}
