/*
 * Round-trips strings and files through SymmetricEncryption's password-based Encrypt and Decrypt,
 * and checks how it fails on a wrong password or empty input.
 */
using System;
using System.IO;
using System.Security.Cryptography;
using FENRIZA.AppServices.Encryption;
using Xunit;

namespace FENRIZA.AppServices.Tests
{
    public class EncryptionTests
    {
        [Fact]
        public void Text_round_trips_and_a_wrong_password_does_not_decrypt()
        {
            string cipher = SymmetricEncryption.Encrypt("Case 2024-CR-0042", "bench");
            Assert.NotEqual("Case 2024-CR-0042", cipher);
            Assert.Equal("Case 2024-CR-0042", SymmetricEncryption.Decrypt(cipher, "bench"));
            // the default pass phrase is its own key
            Assert.Equal("docket", SymmetricEncryption.Decrypt(SymmetricEncryption.Encrypt("docket")));
            // A wrong password is expected to fail with CryptographicException rather than return
            // other text.
            Assert.Throws<CryptographicException>(() => SymmetricEncryption.Decrypt(cipher, "gavel"));
            // Empty plaintext is refused with ArgumentOutOfRangeException.
            Assert.Throws<ArgumentOutOfRangeException>(() => SymmetricEncryption.Encrypt("", "bench"));
        }

        [Fact]
        public void Files_round_trip()
        {
            string dir = Path.Combine(Path.GetTempPath(), "appservices-enc-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            try
            {
                byte[] data = new byte[10000];
                // Seed 24 makes the 10000 random bytes the same on every run.
                new Random(24).NextBytes(data);
                File.WriteAllBytes(Path.Combine(dir, "plain.bin"), data);

                SymmetricEncryption.Encrypt(Path.Combine(dir, "plain.bin"), Path.Combine(dir, "cipher.bin"), "bench");
                SymmetricEncryption.Decrypt(Path.Combine(dir, "cipher.bin"), Path.Combine(dir, "back.bin"), "bench");

                // The cipher file must differ from the plain bytes, and the decrypted copy must
                // match them exactly.
                Assert.NotEqual(data, File.ReadAllBytes(Path.Combine(dir, "cipher.bin")));
                Assert.Equal(data, File.ReadAllBytes(Path.Combine(dir, "back.bin")));
            }
            finally
            {
                Directory.Delete(dir, true);
            }
        }

        [Fact]
        public void Files_written_over_longer_files_hold_only_the_new_data()
        {
            string dir = Path.Combine(Path.GetTempPath(), "appservices-enc-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            try
            {
                byte[] data = System.Text.Encoding.ASCII.GetBytes("Case 2024-CR-0042");
                File.WriteAllBytes(Path.Combine(dir, "plain.bin"), data);
                // Both output files start as 4096 zero bytes, longer than the 17-byte plaintext;
                // the decrypted file must come back as those 17 bytes alone, so no leftover bytes
                // from the old contents may survive.
                File.WriteAllBytes(Path.Combine(dir, "cipher.bin"), new byte[4096]);
                File.WriteAllBytes(Path.Combine(dir, "back.bin"), new byte[4096]);

                SymmetricEncryption.Encrypt(Path.Combine(dir, "plain.bin"), Path.Combine(dir, "cipher.bin"), "bench");
                SymmetricEncryption.Decrypt(Path.Combine(dir, "cipher.bin"), Path.Combine(dir, "back.bin"), "bench");

                Assert.Equal(data, File.ReadAllBytes(Path.Combine(dir, "back.bin")));
            }
            finally
            {
                Directory.Delete(dir, true);
            }
        }
    }
}
