// Stand-in for the e-citation vendor's TALRIRIA.CALLEVIA.CAS.Core library (not in this repository, served by no
// registry): only StringCipher.Decrypt(string), which 040's ZENLERIA.ValidateCitationData calls on the first
// person's SSN and licence number. The vendor's cipher and key are not known here, so nothing is decrypted: the
// call fails with a CryptographicException, which ZENLERIA reports as its retry reason.
using System.Security.Cryptography;

namespace TALRIRIA.CALLEVIA.CAS.Core.Cryptography
{
    public static class StringCipher
    {
        public static string Decrypt(string cipherText)
        {
            throw new CryptographicException("The e-citation vendor's StringCipher is not part of this build; the value cannot be decrypted.");
        }
    }
}
