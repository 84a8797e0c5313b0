/*
 * Round-trip tests for the shared security helpers. Each cipher must give back its input after
 * encrypting and decrypting. The AES helper must give different bytes for the same text on each
 * call. Salted hashes must follow the salt. A SecureQueryString must survive being turned into a
 * token and read back, but be refused when it has expired or been altered. IPList must match
 * single addresses, prefix networks and ranges.
 */
using System;
using FENRIZA.Shared.Security;
using FENRIZA.Shared.Utilities;
using Xunit;

namespace FENRIZA.Shared.Tests
{
    public class SecurityTests
    {
        [Fact]
        public void Encryption64RoundTrips()
        {
            string cipher = Encryption64.Encrypt("Server=127.0.0.1;Database=Court;");
            Assert.NotEqual("Server=127.0.0.1;Database=Court;", cipher);
            Assert.Equal("Server=127.0.0.1;Database=Court;", Encryption64.Decrypt(cipher));
        }

        [Fact]
        public void DratarelExciseCipherRoundTripsAndDiffersFromTheDesOne()
        {
            string cipher = Encryption64.Encrypt_DratarelExcise("secret");
            // Encrypting the same text with the two ciphers must give different output, so the
            // second cipher is expected to be a separate scheme.
            Assert.NotEqual(Encryption64.Encrypt("secret"), cipher);
            Assert.Equal("secret", Encryption64.Decrypt_DratarelExcise(cipher));
        }

        [Fact]
        public void AesRoundTripsWithAFreshIvEachTime()
        {
            byte[] first = AESEncryption.EncryptStringToBytes("4111 1111");
            byte[] second = AESEncryption.EncryptStringToBytes("4111 1111");
            // Comparing the Base64 forms compares content. The test expects the two outputs to
            // differ, yet the first array alone must still decrypt.
            Assert.NotEqual(Convert.ToBase64String(first), Convert.ToBase64String(second));
            Assert.Equal("4111 1111", AESEncryption.DecryptStringFromBytes(first));
        }

        [Fact]
        public void WebMonitorCryptoRoundTrips()
        {
            string cipher = WebMonitorCrypto.EncryptPlainString("plain text");
            Assert.Equal("plain text", WebMonitorCrypto.DecryptPlainString(cipher));
        }

        [Fact]
        public void SaltedHashDependsOnTheSalt()
        {
            // The salt is an int. 12345 and 12346 differ by one, and even that must change the
            // hash, while the same password and salt must reproduce it exactly.
            string hash = new Password("Secret1", 12345).ComputeSaltedHash();
            Assert.Equal(hash, new Password("Secret1", 12345).ComputeSaltedHash());
            Assert.NotEqual(hash, new Password("Secret1", 12346).ComputeSaltedHash());
            Assert.NotEqual(0, Password.CreateRandomSalt());
        }

        [Fact]
        public void SecureQueryStringRoundTrips()
        {
            SecureQueryString outgoing = new SecureQueryString();
            // A UNC path with backslashes, a space and an ampersand makes the token carry
            // characters that would otherwise split or alter a query string.
            outgoing["Path"] = @"\\server\share\a b&c.pdf";
            outgoing["ImageId"] = "42";
            outgoing.ExpireTime = DateTime.Now.AddMinutes(5);

            // The token is read back against the current time, which is before the five-minute
            // expiry set above.
            SecureQueryString incoming = new SecureQueryString(outgoing.ToString(), DateTime.Now);
            Assert.Equal(@"\\server\share\a b&c.pdf", incoming["Path"]);
            Assert.Equal("42", incoming["ImageId"]);
            // A key that was never set reads as null, not as an empty string or an exception.
            Assert.Null(incoming["ContentType"]);
        }

        [Fact]
        public void SecureQueryStringRefusesAnExpiredToken()
        {
            SecureQueryString outgoing = new SecureQueryString();
            outgoing["PageUrl"] = "/x";
            // An expiry one minute in the past makes the reading constructor throw rather than
            // return the values.
            outgoing.ExpireTime = DateTime.Now.AddMinutes(-1);
            Assert.Throws<InvalidQueryStringException>(() => new SecureQueryString(outgoing.ToString(), DateTime.Now));
        }

        [Fact]
        public void SecureQueryStringRefusesAChangedToken()
        {
            SecureQueryString outgoing = new SecureQueryString();
            outgoing["PageUrl"] = "/x";
            char[] token = outgoing.ToString().ToCharArray();
            // One character of the token is swapped for a different letter, so the token keeps its
            // length and alphabet but must still fail validation.
            token[10] = token[10] == 'A' ? 'B' : 'A';
            Assert.Throws<InvalidQueryStringException>(() => new SecureQueryString(new string(token), DateTime.Now));
        }

        [Fact]
        public void IPListChecksAddressesRangesAndNetworks()
        {
            using (IPList list = new IPList())
            {
                list.Add("10.1.1.1");
                list.Add("192.168.5.0", 24);
                list.AddRange("172.16.0.10", "172.16.0.20");
                list.AddRange("10.9.0.0", "255.255.0.0");

                Assert.True(list.CheckNumber("10.1.1.1"));
                Assert.False(list.CheckNumber("10.1.1.2"));
                Assert.True(list.CheckNumber("192.168.5.254"));
                Assert.False(list.CheckNumber("192.168.6.1"));
                Assert.True(list.CheckNumber("172.16.0.15"));
                Assert.False(list.CheckNumber("172.16.0.21"));
                Assert.True(list.CheckNumber("10.9.200.3"));
                // Unparseable text gives false from CheckNumber, but an octet over 255 passed to
                // Add throws FormatException.
                Assert.False(list.CheckNumber("not an address"));
                Assert.Throws<FormatException>(() => list.Add("300.1.1.1"));
            }
        }
    }
}
