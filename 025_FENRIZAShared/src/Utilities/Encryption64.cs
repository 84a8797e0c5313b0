/*
 * Turns UTF-8 text into Base64 cipher text and back with two separate key sets. Each public method
 * derives its key and IV from its pass phrase, builds an encryptor or decryptor and hands it to
 * Transform or Untransform, which take ownership of it. Text encrypted by one pair decrypts only
 * with the same pair.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace FENRIZA.Shared.Utilities
{
    /// <summary>
    /// Base64 text ciphers for stored settings such as connection strings ("*E*" + cipher text).
    /// Decrypt/Encrypt use DES keyed by appSetting "Encryption64PassPhrase"; the Dratarel/Excise pair uses
    /// Rijndael keyed by appSetting "DratarelExcisePassPhrase".
    /// </summary>
    public sealed class Encryption64
    {
        /// <summary>
        /// The private constructor leaves only the static methods usable.
        /// </summary>
        private Encryption64() { }

        public static string Encrypt(string stringToEncrypt)
        {
            using (DESCryptoServiceProvider des = new DESCryptoServiceProvider())
            {
                // 16 derived bytes: the first 8 are the DES key and the last 8 the IV. Key and IV
                // are fixed, so equal texts give equal output.
                byte[] key = KeySettings.Derive("Encryption64PassPhrase", 16);
                return Transform(des.CreateEncryptor(Slice(key, 0, 8), Slice(key, 8, 8)), stringToEncrypt);
            }
        }

        public static string Decrypt(string stringToDecrypt)
        {
            using (DESCryptoServiceProvider des = new DESCryptoServiceProvider())
            {
                byte[] key = KeySettings.Derive("Encryption64PassPhrase", 16);
                return Untransform(des.CreateDecryptor(Slice(key, 0, 8), Slice(key, 8, 8)), stringToDecrypt);
            }
        }

        public static string Encrypt_DratarelExcise(string stringToEncrypt)
        {
            using (RijndaelManaged rijndael = new RijndaelManaged())
            {
                // 48 derived bytes: 32 for a 256-bit key and 16 for the IV, which matches
                // RijndaelManaged's default 128-bit block.
                byte[] key = KeySettings.Derive("DratarelExcisePassPhrase", 48);
                return Transform(rijndael.CreateEncryptor(Slice(key, 0, 32), Slice(key, 32, 16)), stringToEncrypt);
            }
        }

        public static string Decrypt_DratarelExcise(string stringToDecrypt)
        {
            using (RijndaelManaged rijndael = new RijndaelManaged())
            {
                byte[] key = KeySettings.Derive("DratarelExcisePassPhrase", 48);
                return Untransform(rijndael.CreateDecryptor(Slice(key, 0, 32), Slice(key, 32, 16)), stringToDecrypt);
            }
        }

        private static string Transform(ICryptoTransform transform, string text)
        {
            // Disposing here frees the transform the caller created.
            using (transform)
            {
                byte[] input = Encoding.UTF8.GetBytes(text);
                return Convert.ToBase64String(transform.TransformFinalBlock(input, 0, input.Length));
            }
        }

        private static string Untransform(ICryptoTransform transform, string text)
        {
            using (transform)
            {
                // A '+' turned into a space by URL decoding is put back.
                byte[] input = Convert.FromBase64String(text.Replace(" ", "+"));
                // A wrong key or altered input usually fails the padding check and throws
                // CryptographicException. Text that is not Base64 throws FormatException before
                // that.
                return Encoding.UTF8.GetString(transform.TransformFinalBlock(input, 0, input.Length));
            }
        }

        private static byte[] Slice(byte[] source, int offset, int count)
        {
            byte[] result = new byte[count];
            Buffer.BlockCopy(source, offset, result, 0, count);
            return result;
        }
    }
}
