/*
 * Encrypts and decrypts strings, byte arrays and files with Rijndael, deriving key and IV from a
 * password through PasswordDeriveBytes and the class salt. The string and password overloads
 * funnel into the byte-array Encrypt or Decrypt that takes an explicit key and IV. The file
 * versions derive the same key and IV and stream through a CryptoStream themselves. Strings are
 * encoded as UTF-16 and returned as Base64, and Decrypt(string) expects Base64 in that form. The
 * key and IV are always taken as 32 and then 16 bytes from one PasswordDeriveBytes instance, and
 * decryption must repeat that order to reproduce them.
 */
using System;
using System.IO;
using System.Security.Cryptography;

namespace FENRIZA.AppServices.Encryption
{
    public class SymmetricEncryption
    {
        #region private members
        /// <summary>
        /// Salt fed to every PasswordDeriveBytes here. Changing it changes every derived key and
        /// IV, so data encrypted before the change could no longer be decrypted.
        /// </summary>
        private static readonly byte[] salt = new byte[] {0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00};
        /// <summary>
        /// Default passphrase for the one-argument Encrypt and Decrypt; changing it has the same
        /// effect on earlier output.
        /// </summary>
        private const string passPhrase = "PASSPHRASE_PLACEHOLDER";
        #endregion

        #region ctor
        /// <summary>
        /// Private constructor; all members are static.
        /// </summary>
        private SymmetricEncryption()
        {
        }
        #endregion

        public static string Encrypt(string clearText)
        {
            return Encrypt(clearText, passPhrase);
        }

        public static string Encrypt(string clearText, string password)
        {
            if (clearText == null) { throw new System.ArgumentNullException("clearText cannot be null"); }
            if (password == null) { throw new System.ArgumentNullException("password cannot be null"); }
            // Empty text is rejected here, while the byte-array overloads accept an empty array
            // and return one block of padding.
            if (clearText.Length == 0) { throw new System.ArgumentOutOfRangeException("clearText cannot be empty"); }
            if (password.Length == 0) { throw new System.ArgumentOutOfRangeException("password cannot be empty"); }

            // Encoding.Unicode gives two bytes per character. For example, "abc" becomes 6 bytes,
            // padded by the cipher to one 16-byte block, which Base64 turns into 24 characters.
            byte[] clearData = System.Text.Encoding.Unicode.GetBytes(clearText);
            PasswordDeriveBytes pdb = new PasswordDeriveBytes(password, salt);
            // GetBytes continues one output stream, so the first call yields the key and the
            // second the IV. Swapping the calls, or using two instances, would give a different
            // pair.
            return Convert.ToBase64String(Encrypt(clearData, pdb.GetBytes(32), pdb.GetBytes(16)));
        }

        public static byte[] Encrypt(byte[] clearData, string password)
        {
            if (clearData == null) { throw new System.ArgumentNullException("clearData cannot be null"); }
            if (password == null) { throw new System.ArgumentNullException("password cannot be null"); }
            if (password.Length == 0) { throw new System.ArgumentOutOfRangeException("password cannot be empty"); }

            PasswordDeriveBytes pdb = new PasswordDeriveBytes(password, salt);
            return Encrypt(clearData, pdb.GetBytes(32), pdb.GetBytes(16));
        }

        public static byte[] Encrypt(byte[] clearData, byte[] Key, byte[] IV)
        {
            if (clearData == null) { throw new System.ArgumentNullException("clearData cannot be null"); }
            if (Key == null) { throw new System.ArgumentNullException("Key cannot be null"); }
            if (IV == null) { throw new System.ArgumentNullException("IV cannot be null"); }

            MemoryStream ms = new MemoryStream();
            // Rijndael.Create uses its defaults of 16-byte blocks, CBC mode and PKCS7 padding; the
            // 32-byte key selects the 256-bit key size.
            Rijndael alg = Rijndael.Create();
            alg.Key = Key;
            alg.IV = IV;
            CryptoStream cs = new CryptoStream(ms, alg.CreateEncryptor(), CryptoStreamMode.Write);
            cs.Write(clearData, 0, clearData.Length);
            // Closing the CryptoStream writes the final padded block into ms, so reading ms
            // earlier would miss it. ToArray still works on the closed MemoryStream.
            cs.Close();

            return ms.ToArray();
        }

        public static void Encrypt(string fileIn, string fileOut, string password)
        {
            if (fileIn == null) { throw new System.ArgumentNullException("fileIn cannot be null"); }
            if (fileIn.Length == 0) { throw new System.ArgumentOutOfRangeException("fileIn cannot be empty"); }
            if (fileOut == null) { throw new System.ArgumentNullException("fileOut cannot be null"); }
            if (fileOut.Length == 0) { throw new System.ArgumentOutOfRangeException("fileOut cannot be empty"); }
            if (password == null) { throw new System.ArgumentNullException("password cannot be null"); }
            if (password.Length == 0) { throw new System.ArgumentOutOfRangeException("password cannot be empty"); }

            FileStream fread = new FileStream(fileIn, FileMode.Open, FileAccess.Read);
            // FileMode.Create overwrites any existing fileOut as soon as it is opened.
            FileStream fwrite = new FileStream(fileOut, FileMode.Create, FileAccess.Write);

            PasswordDeriveBytes pdb = new PasswordDeriveBytes(password, salt);
            Rijndael alg = Rijndael.Create();
            alg.Key = pdb.GetBytes(32);
            alg.IV = pdb.GetBytes(16);

            CryptoStream cs = new CryptoStream(fwrite, alg.CreateEncryptor(), CryptoStreamMode.Write);

            // Reads in 4096-byte chunks; the last pass reads 0 bytes and writes nothing before the
            // loop ends.
            int bufferLen = 4096;
            byte[] buffer = new byte[bufferLen];
            int bytesRead;
            do
            {
                bytesRead = fread.Read(buffer, 0, bufferLen);
                cs.Write(buffer, 0, bytesRead);
            } while (bytesRead != 0);

            // Closing the CryptoStream flushes the last padded block and also closes fwrite, so
            // only fread is closed separately.
            cs.Close();
            fread.Close();
        }

        /// <summary>
        /// Uses the class passphrase, so it reverses only output from Encrypt(string) called with
        /// that same default.
        /// </summary>
        public static string Decrypt(string clearText)
        {
            return Decrypt(clearText, passPhrase);
        }

        public static string Decrypt(string cipherText, string password)
        {
            if (cipherText == null) { throw new System.ArgumentNullException("cipherText cannot be null"); }
            if (cipherText.Length == 0) { throw new System.ArgumentOutOfRangeException("cipherText cannot be empty"); }
            if (password == null) { throw new System.ArgumentNullException("password cannot be null"); }
            if (password.Length == 0) { throw new System.ArgumentOutOfRangeException("password cannot be empty"); }

            // The input must be valid Base64, or FormatException is thrown. The decrypted bytes
            // are read back as UTF-16 to match Encrypt.
            byte[] cipherData = Convert.FromBase64String(cipherText);
            PasswordDeriveBytes pdb = new PasswordDeriveBytes(password, salt);
            byte[] decryptedData = Decrypt(cipherData, pdb.GetBytes(32), pdb.GetBytes(16));
            return System.Text.Encoding.Unicode.GetString(decryptedData);
        }

        public static byte[] Decrypt(byte[] cipherData, string password)
        {
            if (cipherData == null) { throw new System.ArgumentNullException("cipherData cannot be null"); }
            if (password == null) { throw new System.ArgumentNullException("password cannot be null"); }
            if (password.Length == 0) { throw new System.ArgumentOutOfRangeException("password cannot be empty"); }

            PasswordDeriveBytes pdb = new PasswordDeriveBytes(password, salt);
            return Decrypt(cipherData, pdb.GetBytes(32), pdb.GetBytes(16));
        }

        public static byte[] Decrypt(byte[] cipherData, byte[] Key, byte[] IV)
        {
            if (cipherData == null) { throw new System.ArgumentNullException("cipherData cannot be null"); }
            if (Key == null) { throw new System.ArgumentNullException("Key cannot be null"); }
            if (IV == null) { throw new System.ArgumentNullException("IV cannot be null"); }

            MemoryStream ms = new MemoryStream();
            Rijndael alg = Rijndael.Create();
            alg.Key = Key;
            alg.IV = IV;
            CryptoStream cs = new CryptoStream(ms, alg.CreateDecryptor(), CryptoStreamMode.Write);
            cs.Write(cipherData, 0, cipherData.Length);
            // Padding is checked when the stream is closed, so a wrong key or IV usually surfaces
            // here as a CryptographicException rather than at Write.
            cs.Close();
            return ms.ToArray();
        }

        public static void Decrypt(string fileIn, string fileOut, string password)
        {
            if (fileIn == null) { throw new System.ArgumentNullException("fileIn cannot be null"); }
            if (fileIn.Length == 0) { throw new System.ArgumentOutOfRangeException("fileIn cannot be empty"); }
            if (fileOut == null) { throw new System.ArgumentNullException("fileOut cannot be null"); }
            if (fileOut.Length == 0) { throw new System.ArgumentOutOfRangeException("fileOut cannot be empty"); }
            if (password == null) { throw new System.ArgumentNullException("password cannot be null"); }
            if (password.Length == 0) { throw new System.ArgumentOutOfRangeException("password cannot be empty"); }

            FileStream fread = new FileStream(fileIn, FileMode.Open, FileAccess.Read);
            FileStream fwrite = new FileStream(fileOut, FileMode.Create, FileAccess.Write);

            PasswordDeriveBytes pdb = new PasswordDeriveBytes(password, salt);
            Rijndael alg = Rijndael.Create();
            alg.Key = pdb.GetBytes(32);
            alg.IV = pdb.GetBytes(16);

            // Mirrors the file Encrypt, with the same derivation order, buffer and close sequence,
            // but a decryptor in place of the encryptor.
            CryptoStream cs = new CryptoStream(fwrite, alg.CreateDecryptor(), CryptoStreamMode.Write);

            int bufferLen = 4096;
            byte[] buffer = new byte[bufferLen];
            int bytesRead;
            do
            {
                bytesRead = fread.Read(buffer, 0, bufferLen);
                cs.Write(buffer, 0, bytesRead);
            } while (bytesRead != 0);

            cs.Close();
            fread.Close();
        }
    }
}
