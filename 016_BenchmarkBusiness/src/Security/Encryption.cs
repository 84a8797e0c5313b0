/*
 * Encrypts and decrypts strings, picking a scheme on each call from the FIPSCompliant app setting:
 * a case-insensitive match for "true" selects AES with Base64 text, and any other value selects
 * WebMonitorCrypto.
 */
using System;
using System.Globalization;
using FENRIZA.AppServices;
using FENRIZA.Shared.Security;

namespace Benchmark.Business.Security
{
    public static class Encryption
    {
        public static string Encrypt(string input)
        {
            if (CultureInfo.CurrentCulture.CompareInfo.Compare(AppSetting.AsString("FIPSCompliant"), "true", CompareOptions.IgnoreCase) == 0)
            {
                return Convert.ToBase64String(AESEncryption.EncryptStringToBytes(input));
            }
            else
            {
                return WebMonitorCrypto.EncryptPlainString(input);
            }
        }

        /// <summary>
        /// Must see the same setting value as the matching Encrypt call did; if the setting changes
        /// between the two, the text goes to the other scheme.
        /// </summary>
        public static string Decrypt(string input)
        {
            if (CultureInfo.CurrentCulture.CompareInfo.Compare(AppSetting.AsString("FIPSCompliant"), "true", CompareOptions.IgnoreCase) == 0)
            {
                // Convert.FromBase64String throws FormatException if the input is not valid
                // Base64.
                return AESEncryption.DecryptStringFromBytes(Convert.FromBase64String(input));
            }
            else
            {
                return WebMonitorCrypto.DecryptPlainString(input);
            }
        }
    }
}
