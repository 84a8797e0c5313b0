/*
 * Tests FTPclient against an in-process LoopbackFtpServer. Each test seeds the server's in-memory
 * Files dictionary, calls the client, and then checks two things: what the client returned, and
 * the state the server recorded (the files left and the raw commands it received).
 */
using System.IO;
using System.Linq;
using System.Text;
using Xunit;

namespace WelnoVel.FENRIZA.Utilities.Tests
{
    public class FTPclientTests
    {
        [Fact]
        public void ListsDownloadsAndDeletesTheFilesOfAFolder()
        {
            using (var server = new LoopbackFtpServer())
            {
                server.Files["cit1.xml"] = Encoding.UTF8.GetBytes("<Citation/>");
                server.Files["cit1.pdf"] = new byte[] { 0x25, 0x50, 0x44, 0x46 };
                // The loopback server opens data connections only through PASV; any other
                // data-channel command gets the 502 reply.
                var ftp = new FTPclient(server.Url, "reader", "secret") { UsePassive = true };

                var names = ftp.ListDirectory("/inbox/");
                string text = ftp.DownloadToMemory("/inbox/cit1.xml");
                byte[] pdf = ftp.DownloadToMemoryStream("/inbox/cit1.pdf").ToArray();
                bool deleted = ftp.FtpDelete("/inbox/cit1.xml");

                // Sorted first because NLST lists files in dictionary key order, which the test
                // does not depend on.
                Assert.Equal(new[] { "cit1.pdf", "cit1.xml" }, names.OrderBy(n => n));
                Assert.Equal("<Citation/>", text);
                Assert.Equal(new byte[] { 0x25, 0x50, 0x44, 0x46 }, pdf);
                Assert.True(deleted);
                // Only the XML entry was deleted, so the other file is the single key left on the
                // server.
                Assert.Equal(new[] { "cit1.pdf" }, server.Files.Keys);
                // Commands holds every control line exactly as received, so this checks that the
                // user name passed to the constructor reached the server.
                Assert.Contains("USER reader", server.Commands);
            }
        }

        [Fact]
        public void Download_KeepsAnExistingLocalFile_UnlessOverwriteIsAllowed()
        {
            using (var server = new LoopbackFtpServer())
            {
                server.Files["a.txt"] = Encoding.ASCII.GetBytes("new");
                // GetTempFileName creates the file, so the local target already exists before the
                // first download.
                string local = Path.GetTempFileName();
                File.WriteAllText(local, "old");
                var ftp = new FTPclient(server.Url, "u", "p");

                // With overwrite false the download must return false and leave the "old" content
                // in place; the next call with true replaces it.
                Assert.False(ftp.Download("/a.txt", local, false));
                Assert.Equal("old", File.ReadAllText(local));
                Assert.True(ftp.Download("/a.txt", local, true));
                Assert.Equal("new", File.ReadAllText(local));
                File.Delete(local);
            }
        }
    }
}
