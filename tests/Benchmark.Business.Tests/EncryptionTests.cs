using Benchmark.Business.Security;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// The values the site puts in its links are encrypted and read back (Security.Encryption).
    /// </summary>
    public class EncryptionTests
    {
        [Fact]
        public void EncryptedValueReadsBackAndDoesNotShowThePlainText()
        {
            string cipher = Encryption.Encrypt("caseId=12345");

            Assert.DoesNotContain("12345", cipher);
            Assert.Equal("caseId=12345", Encryption.Decrypt(cipher));
        }
    }
}
