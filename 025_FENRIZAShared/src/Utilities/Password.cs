using System;
using System.Security.Cryptography;
using System.Text;

namespace FENRIZA.Shared.Utilities
{
    /// <summary>
    /// A password with its integer salt. The stored form is Base64(SHA1(UTF8(password) + salt bytes)),
    /// 28 characters, so the same password and salt always hash alike.
    /// </summary>
    public class Password
    {
        private readonly string _password;
        private readonly int _salt;

        public Password(string strPassword, int nSalt)
        {
            _password = strPassword ?? string.Empty;
            _salt = nSalt;
        }

        public static int CreateRandomSalt()
        {
            byte[] saltBytes = new byte[4];
            using (RNGCryptoServiceProvider rng = new RNGCryptoServiceProvider())
            {
                int salt;
                do
                {
                    rng.GetBytes(saltBytes);
                    salt = (saltBytes[0] << 24) + (saltBytes[1] << 16) + (saltBytes[2] << 8) + saltBytes[3];
                }
                // 0 marks a plain-text password in the callers, so it is never handed out as a salt.
                while (salt == 0);
                return salt;
            }
        }

        public string ComputeSaltedHash()
        {
            byte[] secretBytes = Encoding.UTF8.GetBytes(_password);
            byte[] saltBytes = new byte[]
            {
                (byte)(_salt >> 24), (byte)(_salt >> 16), (byte)(_salt >> 8), (byte)_salt
            };
            byte[] toHash = new byte[secretBytes.Length + saltBytes.Length];
            Array.Copy(secretBytes, 0, toHash, 0, secretBytes.Length);
            Array.Copy(saltBytes, 0, toHash, secretBytes.Length, saltBytes.Length);
            using (SHA1 sha1 = SHA1.Create())
            {
                return Convert.ToBase64String(sha1.ComputeHash(toHash));
            }
        }
    }
}
