/*
 * Encrypts and decrypts strings, byte arrays and files with Rijndael, where the key and IV come
 * from a password and the fixed salt. Each password-based overload builds a PasswordDeriveBytes,
 * takes 32 key bytes and then 16 IV bytes, and passes them to the Key/IV byte-array core or sets
 * them on a Rijndael object for files. The string overloads wrap that core with UTF-16 encoding
 * and Base64. Ciphertext opens only when decryption uses the same password, salt and key-then-IV
 * derivation order that produced it.
 */
using System;
using System.IO;
using System.Text;
using System.Security.Cryptography;


namespace FENRIZA.Utilities.Encryption
{
    public class SymmetricEncryption
    {
        #region Private Properties
        /// <summary>
        /// Built-in pass phrase used only by the one-argument Encrypt(string) and Decrypt(string),
        /// so changing it makes text those two produced earlier undecryptable.
        /// </summary>
        private const string passPhrase = "PASS_PHRASE_PLACEHOLDER";
        /// <summary>
        /// Shared by every password-based overload; any change alters every derived key and IV, so
        /// data encrypted before the change can no longer be decrypted.
        /// </summary>
        static readonly byte[] salt = { 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00, 0x00 };
        
        #endregion

        /// <summary>
        /// Private constructor so the class cannot be instantiated; every member is static.
        /// </summary>
        private SymmetricEncryption()
        {
        }

        // Encrypt clearText into a Base64String
        public static string Encrypt(string clearText)
        {
            // Pairs only with Decrypt(string), which uses the same built-in pass phrase.
            return Encrypt(clearText, passPhrase);
        }


        /// <summary>
        /// Text round-trips through Encoding.Unicode (UTF-16, two bytes per char) and Base64.
        /// Example: "abc" gives 6 bytes, which PKCS7 padding under the Rijndael defaults turns into
        /// one 16-byte block, which Base64 turns into 24 characters.
        /// </summary>
        public static string Encrypt(string clearText, string password)
        {
            // make sure all arguments are valid
            if (clearText == null)
                throw new ArgumentNullException("clearText cannot be null");
            if (password == null)
                throw new ArgumentNullException("password cannot be null");
            if (clearText.Length == 0)
                throw new ArgumentOutOfRangeException("clearText cannot be empty");
            if (password.Length == 0)
                throw new ArgumentOutOfRangeException("password cannot be empty");

            // convert string into a byte array
            byte[] clearData = Encoding.Unicode.GetBytes(clearText);

            // encrypt
            PasswordDeriveBytes pdb = new PasswordDeriveBytes(password, salt);        
            // GetBytes continues the same derived stream, so the IV is the 16 bytes after the
            // 32-byte key; reordering these calls or changing their sizes changes both values.
            byte[] encryptedData = Encrypt(clearData, pdb.GetBytes(32), pdb.GetBytes(16));

            // return a Base64 string
            return Convert.ToBase64String(encryptedData);
        }


        /// <summary>
        /// Unlike the string overload, this one accepts an empty array; padding still yields one
        /// 16-byte cipher block.
        /// </summary>
        public static byte[] Encrypt(byte[] clearData, string password)
        {
            // make sure all arguments are valid
            if (clearData == null)
                throw new ArgumentNullException("clearData cannot be null");
            if (password == null)
                throw new ArgumentNullException("password cannot be null");
            if (password.Length == 0)
                throw new ArgumentOutOfRangeException("password cannot be empty");

            // encrypt
            PasswordDeriveBytes pdb = new PasswordDeriveBytes(password, salt);        
            return Encrypt(clearData, pdb.GetBytes(32), pdb.GetBytes(16));
        }


        /// <summary>
        /// Core routine that the password overloads reach. Rijndael.Create() defaults to a 128-bit
        /// block, so IV must be 16 bytes, and Key must be a valid Rijndael key size such as the 32
        /// bytes derived above.
        /// </summary>
        public static byte[] Encrypt(byte[] clearData, byte[] Key, byte[] IV)
        {
            // make sure all arguments are valid
            if (clearData == null)
                throw new ArgumentNullException("clearData cannot be null");
            if (Key == null)
                throw new ArgumentNullException("Key cannot be null");
            if (IV == null)
                throw new ArgumentNullException("IV cannot be null");

            // create output stream
            MemoryStream msEncrypt = new MemoryStream();

            // create Rjindael object
            Rijndael rjndl = Rijndael.Create();

            // create crypto stream
            CryptoStream csEncrypt = new CryptoStream(msEncrypt, rjndl.CreateEncryptor(Key, IV), CryptoStreamMode.Write);

            // encrypt
            csEncrypt.Write(clearData, 0, clearData.Length);
            // Close flushes the final padded block into msEncrypt; reading the array before this
            // would lose the tail of the ciphertext.
            csEncrypt.Close();

            // MemoryStream.ToArray still works after the CryptoStream has closed the memory
            // stream.
            return msEncrypt.ToArray();
        }


        /// <summary>
        /// Streams the file in 4096-byte chunks, so memory use does not grow with file size; the
        /// output is the raw cipher bytes, not Base64.
        /// </summary>
        public static void Encrypt(string fileIn, string fileOut, string password)
        {
            // make sure all arguments are valid
            if (fileIn == null)
                throw new ArgumentNullException("fileIn cannot be null");
            if (fileIn.Length == 0)
                throw new ArgumentOutOfRangeException("fileIn cannot be empty");
            if (fileOut == null)
                throw new ArgumentNullException("fileOut cannot be null");
            if (fileOut.Length == 0)
                throw new ArgumentOutOfRangeException("fileOut cannot be empty");
            if (password == null)
                throw new ArgumentNullException("password cannot be null");
            if (password.Length == 0)
                throw new ArgumentOutOfRangeException("password cannot be empty");

            // create input and output streams
            FileStream fsIn = new FileStream(fileIn, FileMode.Open, FileAccess.Read);
            // FileMode.Create overwrites an existing output file, while the FileMode.Open above
            // throws if the input file does not exist.
            FileStream fsOut = new FileStream(fileOut, FileMode.Create, FileAccess.Write);

            // create Rjindael object
            PasswordDeriveBytes pdb = new PasswordDeriveBytes(password, salt);
            Rijndael rjndl = Rijndael.Create();
            // Same derivation as the in-memory overloads, so a file encrypted here can be read
            // with Decrypt(fileIn, fileOut, password) using the same password.
            rjndl.Key = pdb.GetBytes(32);
            rjndl.IV = pdb.GetBytes(16);

            // create crypto streams
            CryptoStream csEncrypt = new CryptoStream(fsOut, rjndl.CreateEncryptor(), CryptoStreamMode.Write);

            // read from input, encrypt, and write to output stream
            const int bufferLen = 4096;
            byte[] buffer = new byte[bufferLen];
            int bytesRead;
            // The last pass reads 0 bytes and writes nothing, which ends the loop; the padding is
            // added only when the stream is closed.
            do
            {
                // read
                bytesRead = fsIn.Read(buffer, 0, bufferLen);

                // encrypt and write
                csEncrypt.Write(buffer, 0, bytesRead);
            }
            while (bytesRead != 0);

            // close streams
            csEncrypt.Close();
            // Closing csEncrypt also closes fsOut beneath it, so only the input stream needs its
            // own Close.
            fsIn.Close();
        }


        /// <summary>
        /// Counterpart of Encrypt(string): despite its name, clearText must be Base64 ciphertext
        /// made with the built-in pass phrase.
        /// </summary>
        public static string Decrypt(string clearText)
        {
            return Decrypt(clearText, passPhrase);
        }


        /// <summary>
        /// Inverts Encrypt(string, string): invalid Base64 makes Convert.FromBase64String throw
        /// FormatException, and the bytes are read back as UTF-16 to match the encoding used when
        /// encrypting.
        /// </summary>
        public static string Decrypt(string cipherText, string password)
        {
            // make sure all arguments are valid
            if (cipherText == null)
                throw new ArgumentNullException("cipherText cannot be null");
            if (cipherText.Length == 0)
                throw new ArgumentOutOfRangeException("cipherText cannot be empty");
            if (password == null)
                throw new ArgumentNullException("password cannot be null");
            if (password.Length == 0)
                throw new ArgumentOutOfRangeException("password cannot be empty");

            // convert Base64 cipherText into a byte array
            byte[] cipherData = Convert.FromBase64String(cipherText);

            // decrypt
            PasswordDeriveBytes pdb = new PasswordDeriveBytes(password, salt);
            // Key and IV must be derived in the same 32-then-16 order as in Encrypt, or the
            // decryptor gets different values.
            byte[] clearData = Decrypt(cipherData, pdb.GetBytes(32), pdb.GetBytes(16));

            // convert byte array to string
            return Encoding.Unicode.GetString(clearData);
        }


        public static byte[] Decrypt(byte[] cipherData, string password)
        {
            // make sure all arguments are valid
            if (cipherData == null)
                throw new ArgumentNullException("cipherData cannot be null");
            if (password == null)
                throw new ArgumentNullException("password cannot be null");
            if (password.Length == 0)
                throw new ArgumentOutOfRangeException("password cannot be empty");

            // decrypt
            PasswordDeriveBytes pdb = new PasswordDeriveBytes(password, salt);
            return Decrypt(cipherData, pdb.GetBytes(32), pdb.GetBytes(16));
        }


        /// <summary>
        /// The decryptor writes into a memory stream, mirroring the Encrypt core; a wrong key or IV
        /// typically throws CryptographicException when the padding is checked.
        /// </summary>
        public static byte[] Decrypt(byte[] cipherData, byte[] Key, byte[] IV)
        {
            // make sure all arguments are valid
            if (cipherData == null)
                throw new ArgumentNullException("cipherData cannot be null");
            if (Key == null)
                throw new ArgumentNullException("Key cannot be null");
            if (IV == null)
                throw new ArgumentNullException("IV cannot be null");

            // create output stream
            MemoryStream msDecrypt = new MemoryStream();

            // create Rjindael object
            Rijndael rjndl = Rijndael.Create();

            // create crypto stream
            CryptoStream csDecrypt = new CryptoStream(msDecrypt, rjndl.CreateDecryptor(Key, IV), CryptoStreamMode.Write);

            // decrypt
            csDecrypt.Write(cipherData, 0, cipherData.Length);
            // Close processes the last block and strips the padding; before it, msDecrypt holds
            // incomplete plaintext.
            csDecrypt.Close();

            return msDecrypt.ToArray();
        }


        /// <summary>
        /// Decrypts a file written by Encrypt(fileIn, fileOut, password); the output file is
        /// created or overwritten before decryption starts, so a failure can leave it partly
        /// written.
        /// </summary>
        public static void Decrypt(string fileIn, string fileOut, string password)
        {
            // make sure all arguments are valid
            if (fileIn == null)
                throw new ArgumentNullException("fileIn cannot be null");
            if (fileIn.Length == 0)
                throw new ArgumentOutOfRangeException("fileIn cannot be empty");
            if (fileOut == null)
                throw new ArgumentNullException("fileOut cannot be null");
            if (fileOut.Length == 0)
                throw new ArgumentOutOfRangeException("fileOut cannot be empty");
            if (password == null)
                throw new ArgumentNullException("password cannot be null");
            if (password.Length == 0)
                throw new ArgumentOutOfRangeException("password cannot be empty");

            // create input and output streams
            FileStream fsIn = new FileStream(fileIn, FileMode.Open, FileAccess.Read);
            FileStream fsOut = new FileStream(fileOut, FileMode.Create, FileAccess.Write);

            // create Rjindael object
            PasswordDeriveBytes pdb = new PasswordDeriveBytes(password, salt);
            Rijndael rjndl = Rijndael.Create();
            rjndl.Key = pdb.GetBytes(32);
            rjndl.IV = pdb.GetBytes(16);

            // create crypto stream
            CryptoStream csDecrypt = new CryptoStream(fsOut, rjndl.CreateDecryptor(), CryptoStreamMode.Write);

            // read from input, decrypt, and write to output stream
            const int bufferLen = 4096;
            byte[] buffer = new byte[bufferLen];
            int bytesRead;
            do
            {
                // read
                bytesRead = fsIn.Read(buffer, 0, bufferLen);

                // decrypt and write
                csDecrypt.Write(buffer, 0, bytesRead);
            }
            while (bytesRead != 0);

            // close streams
            csDecrypt.Close();
            // fsOut was already closed along with csDecrypt.
            fsIn.Close();
        }
        
    }
}
