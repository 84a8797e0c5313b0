/*
 * Drives FTPWrap against the in-memory FtpTestServer and checks how FTPSettings turn into WinSCP
 * session options. The option test needs no server. The transfer test seeds server files, calls
 * upload, listing, download, move and delete through FTPWrap, and then reads the server's
 * collections directly to check the results. The login test expects WinSCP's remote-error
 * exception. Each server exists only inside its using block, so every test gets a fresh port and
 * fresh state.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using FENRIZA.AppServices.FTP;
using Xunit;

namespace FENRIZA.AppServices.Tests
{
    public class FtpWrapTests
    {
        [Fact]
        public void Settings_become_session_options()
        {
            // With an empty secure type and no advanced config, the assertions show FTP in passive
            // mode with the secure type reported as "None", no SSH fingerprint, and the given
            // port.
            FTPSettings ftp = FTPSettings.Create("127.0.0.1", "court", "secret", "ssh-ed25519 255 abc", false, true, "", null, 2121);
            Assert.Equal("None", ftp.FtpSecureType);
            Assert.Null(ftp.AdvancedConfig.RawSettings);
            WinSCP.SessionOptions options = FTPWrap.GetSessionOptions(ftp);
            Assert.Equal(WinSCP.Protocol.Ftp, options.Protocol);
            Assert.Equal(WinSCP.FtpMode.Passive, options.FtpMode);
            Assert.Null(options.SshHostKeyFingerprint);
            Assert.Equal(2121, options.PortNumber);

            // These arguments produce SFTP in active mode that keeps the host key fingerprint. The
            // JSON text is parsed into AdvancedConfig.RawSettings.
            FTPSettings sftp = FTPSettings.Create("127.0.0.1", "court", "secret", "ssh-ed25519 255 abc", true, false, "None", "", 0, false,
                "{\"RawSettings\":{\"Timeout\":\"30\"}}");
            options = FTPWrap.GetSessionOptions(sftp);
            Assert.Equal(WinSCP.Protocol.Sftp, options.Protocol);
            Assert.Equal(WinSCP.FtpMode.Active, options.FtpMode);
            Assert.Equal("ssh-ed25519 255 abc", options.SshHostKeyFingerprint);
            Assert.Null(options.TlsHostCertificateFingerprint);
            Assert.Equal("30", sftp.AdvancedConfig.RawSettings["Timeout"]);

            // the secure type must name an FtpSecure member, and the advanced config must be JSON
            Assert.Throws<ArgumentException>(() => FTPWrap.GetSessionOptions(
                FTPSettings.Create("127.0.0.1", "court", "secret", null, false, true, "TLS", null)));
            // Any exception type counts, since what the JSON parser throws is not pinned down.
            Assert.ThrowsAny<Exception>(() => FTPSettings.GetAdvancedConfig("{not json"));
        }

        [Fact]
        public void Files_are_uploaded_listed_downloaded_moved_and_deleted_over_ftp()
        {
            using (FtpTestServer server = new FtpTestServer("court", "secret"))
            {
                // case42 ends with the marker text in capitals and case43 does not, so only case42
                // survives the EOF check in the download below.
                server.Files["/in/case42.txt"] = Encoding.ASCII.GetBytes("header\r\nEND");
                server.Files["/in/case43.txt"] = Encoding.ASCII.GetBytes("header, still sending");
                server.Files["/in/notes.csv"] = Encoding.ASCII.GetBytes("x,y");
                // The server tracks directories apart from file keys, so adding files under "/in"
                // does not create it.
                server.Directories.Add("/in");
                // The server's port is OS-assigned, so it is passed here instead of a fixed
                // number.
                FTPSettings settings = FTPSettings.Create("127.0.0.1", "court", "secret", null, false, true, null, null, server.Port);

                string local = Path.GetTempFileName();
                File.WriteAllText(local, "payment 42");
                try
                {
                    // Neither "/out" nor "/out/payments" exists on the server, so the following
                    // assertion shows that Upload creates the remote folder.
                    FTPWrap.Upload(settings, local, "/out/payments/p42.txt");
                }
                finally
                {
                    // The temporary file is removed even if the upload throws.
                    File.Delete(local);
                }
                Assert.Contains("/out/payments", server.Directories);
                Assert.Equal("payment 42", Encoding.ASCII.GetString(server.Files["/out/payments/p42.txt"]));

                // Sorted because the server lists files in its dictionary's enumeration order.
                Assert.Equal(new[] { "case42.txt", "case43.txt", "notes.csv" }, FTPWrap.ListDirectory(settings, "/in").OrderBy(n => n).ToArray());
                // Setting FileFilter on the settings narrows later listings; ".csv" leaves only
                // notes.csv.
                settings.FileFilter = ".csv";
                Assert.Equal(new[] { "notes.csv" }, FTPWrap.ListDirectory(settings, "/in").ToArray());

                // prefix and suffix filters, and only files that end with the EOF marker
                List<FTPFile> files = FTPWrap.Download(settings, "/in", "CASE", "end", ".TXT");
                // notes.csv fails the prefix and suffix filters, and case43.txt fails the
                // end-of-file check, leaving one file.
                Assert.Single(files);
                Assert.Equal("/in/case42.txt", files[0].FileNameandPath);
                Assert.Equal("header\r\nEND", files[0].Data);

                Assert.Equal(new byte[] { (byte)'x', (byte)',', (byte)'y' }, FTPWrap.DownloadFile(settings, "/in/notes.csv", true).Bytes);

                // The target folder "/in/done" does not exist beforehand.
                FTPWrap.MoveFile(settings, "/in/case42.txt", "/in/done/case42.txt");
                Assert.True(server.Files.ContainsKey("/in/done/case42.txt"));
                Assert.True(FTPWrap.FileExists(settings, "/in/case43.txt"));
                FTPWrap.Delete(settings, "/in/case43.txt");
                // The second delete of a file that is already gone must not throw.
                FTPWrap.Delete(settings, "/in/case43.txt");
                Assert.False(FTPWrap.FileExists(settings, "/in/case43.txt"));
            }
        }

        [Fact]
        public void A_wrong_password_fails_the_session()
        {
            using (FtpTestServer server = new FtpTestServer("court", "secret"))
            {
                FTPSettings settings = FTPSettings.Create("127.0.0.1", "court", "wrong", null, false, true, null, null, server.Port);
                // The server answers PASS with 530, and the listing call surfaces that as
                // SessionRemoteException.
                Assert.Throws<WinSCP.SessionRemoteException>(() => FTPWrap.ListDirectory(settings, "/"));
            }
        }
    }
}
