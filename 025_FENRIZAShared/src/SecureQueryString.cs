/*
 * Packs name/value pairs and an expiry time into one URL-safe encrypted and signed token, and
 * unpacks and checks such a token. ToString writes the pairs as URL-encoded text, appends the
 * expiry in round-trip format and hands the text to Encrypt. The parsing constructor runs Decrypt,
 * re-parses the text, restores the expiry and rejects expired tokens. Both directions derive the
 * same 64 bytes from one pass phrase: the first 32 are the AES key and the last 32 the HMAC key.
 */
using System;
using System.Collections.Specialized;
using System.Globalization;
using System.IO;
using System.Security.Cryptography;
using System.Text;
using System.Web;

namespace FENRIZA.Shared
{
    /// <summary>
    /// A query string carried as one encrypted, signed value (the "s" parameter). The values are
    /// name=value pairs plus an expiry time; AES-256 encrypts them and HMAC-SHA256 signs them, with keys
    /// from appSetting "SecureQueryStringPassPhrase". ToString() gives the URL-safe token.
    /// </summary>
    public class SecureQueryString : NameValueCollection
    {
        private const string ExpireKey = "__expires";
        private DateTime _expireTime = DateTime.MaxValue;

        public SecureQueryString()
        {
        }

        /// <summary>
        /// Decrypts and checks a token made by ToString(). A changed token or one whose expiry is before
        /// <paramref name="now"/> throws an InvalidQueryStringException.
        /// </summary>
        public SecureQueryString(string encryptedString, DateTime now)
        {
            string plain;
            try
            {
                // Any failure in decoding, signature check or decryption surfaces as
                // InvalidQueryStringException, with the original exception as its inner exception.
                plain = Decrypt(encryptedString);
            }
            catch (Exception ex)
            {
                throw new InvalidQueryStringException("The secure query string is not valid.", ex);
            }

            NameValueCollection values = HttpUtility.ParseQueryString(plain);
            foreach (string key in values.AllKeys)
            {
                // ParseQueryString gives a null key for a part without '=', and such parts are
                // dropped. The reserved expiry key sets _expireTime instead of becoming a visible
                // pair.
                if (key == ExpireKey)
                    _expireTime = DateTime.ParseExact(values[key], "o", CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind);
                else if (key != null)
                    base.Add(key, values[key]);
            }

            // A token expiring exactly at now is still accepted; only an earlier expiry is
            // rejected.
            if (_expireTime < now)
                throw new InvalidQueryStringException("The secure query string has expired.");
        }

        /// <summary>When the token stops being accepted; DateTime.MaxValue (never) by default.</summary>
        public DateTime ExpireTime
        {
            get { return _expireTime; }
            set { _expireTime = value; }
        }

        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            foreach (string key in AllKeys)
            {
                // A key with several values is written as the single comma-joined string that the
                // indexer returns.
                sb.Append(HttpUtility.UrlEncode(key)).Append('=').Append(HttpUtility.UrlEncode(this[key])).Append('&');
            }
            // The expiry is written last even when it is MaxValue, so every token carries one.
            sb.Append(ExpireKey).Append('=').Append(HttpUtility.UrlEncode(_expireTime.ToString("o", CultureInfo.InvariantCulture)));
            return Encrypt(sb.ToString());
        }

        private static string Encrypt(string plain)
        {
            byte[] keys = KeySettings.Derive("SecureQueryStringPassPhrase", 64);
            using (Aes aes = Aes.Create())
            {
                aes.Key = Slice(keys, 0, 32);
                // A fresh random IV per call means the same pairs give a different token each
                // time.
                aes.GenerateIV();
                byte[] data = Encoding.UTF8.GetBytes(plain);
                byte[] cipher;
                using (ICryptoTransform encryptor = aes.CreateEncryptor())
                    cipher = encryptor.TransformFinalBlock(data, 0, data.Length);

                byte[] body = new byte[aes.IV.Length + cipher.Length];
                Buffer.BlockCopy(aes.IV, 0, body, 0, aes.IV.Length);
                Buffer.BlockCopy(cipher, 0, body, aes.IV.Length, cipher.Length);
                byte[] mac;
                // The signature covers the IV and cipher bytes together, so neither can change
                // unnoticed. The layout is IV(16) + cipher + MAC(32). For example, 20 bytes of
                // text pad to 32 cipher bytes, giving an 80-byte token before URL-safe encoding.
                using (HMACSHA256 hmac = new HMACSHA256(Slice(keys, 32, 32)))
                    mac = hmac.ComputeHash(body);

                byte[] token = new byte[body.Length + mac.Length];
                Buffer.BlockCopy(body, 0, token, 0, body.Length);
                Buffer.BlockCopy(mac, 0, token, body.Length, mac.Length);
                return HttpServerUtility.UrlTokenEncode(token);
            }
        }

        private static string Decrypt(string token)
        {
            byte[] keys = KeySettings.Derive("SecureQueryStringPassPhrase", 64);
            byte[] data = HttpServerUtility.UrlTokenDecode(token);
            // The 64-byte minimum is a 16-byte IV, one 16-byte cipher block and a 32-byte MAC.
            if (data == null || data.Length < 16 + 32 + 16)
                throw new FormatException("The token is too short.");

            int bodyLength = data.Length - 32;
            byte[] mac;
            using (HMACSHA256 hmac = new HMACSHA256(Slice(keys, 32, 32)))
                mac = hmac.ComputeHash(data, 0, bodyLength);
            // All 32 bytes are compared without stopping at the first difference, so the time
            // taken does not depend on where a mismatch lies.
            int diff = 0;
            for (int i = 0; i < 32; i++)
                diff |= mac[i] ^ data[bodyLength + i];
            if (diff != 0)
                throw new CryptographicException("The token signature does not match.");

            using (Aes aes = Aes.Create())
            {
                aes.Key = Slice(keys, 0, 32);
                aes.IV = Slice(data, 0, 16);
                using (ICryptoTransform decryptor = aes.CreateDecryptor())
                {
                    // Decryption runs only after the signature matches. The cipher bytes sit
                    // between the leading 16-byte IV and the trailing MAC.
                    byte[] plain = decryptor.TransformFinalBlock(data, 16, bodyLength - 16);
                    return Encoding.UTF8.GetString(plain);
                }
            }
        }

        private static byte[] Slice(byte[] source, int offset, int count)
        {
            byte[] result = new byte[count];
            Buffer.BlockCopy(source, offset, result, 0, count);
            return result;
        }
    }

    /// <summary>Thrown when a secure query string cannot be read, was changed, or has expired.</summary>
    public class InvalidQueryStringException : Exception
    {
        public InvalidQueryStringException(string message) : base(message) { }
        public InvalidQueryStringException(string message, Exception inner) : base(message, inner) { }
    }
}
