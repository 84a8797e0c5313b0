using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Security.Principal;

namespace WelnoVel.FENRIZA.Utilities
{
    /// <summary>
    /// Runs the code inside its using block as another Windows account (share access for the citation
    /// readers' UNC folders). The identity is reverted on Dispose. Windows logon only: on another OS it throws
    /// PlatformNotSupportedException, so a reader that asks for it (setting &lt;n&gt;_uncUseSecurity) fails there.
    /// </summary>
    public class Impersonator : IDisposable
    {
        private const int LOGON32_LOGON_INTERACTIVE = 2;
        private const int LOGON32_PROVIDER_DEFAULT = 0;

        private WindowsImpersonationContext _context;
        private IntPtr _token = IntPtr.Zero;

        public Impersonator(string userName, string domainName, string password)
        {
            if (Environment.OSVersion.Platform != PlatformID.Win32NT)
                throw new PlatformNotSupportedException("Impersonation of '" + domainName + "\\" + userName + "' needs a Windows logon; not available on this OS.");

            if (!LogonUser(userName, domainName, password, LOGON32_LOGON_INTERACTIVE, LOGON32_PROVIDER_DEFAULT, ref _token))
                throw new Win32Exception(Marshal.GetLastWin32Error());

            using (var identity = new WindowsIdentity(_token))
            {
                _context = identity.Impersonate();
            }
        }

        public void Dispose()
        {
            if (_context != null)
            {
                _context.Undo();
                _context.Dispose();
                _context = null;
            }
            if (_token != IntPtr.Zero)
            {
                CloseHandle(_token);
                _token = IntPtr.Zero;
            }
        }

        [DllImport("advapi32.dll", SetLastError = true, CharSet = CharSet.Unicode)]
        private static extern bool LogonUser(string lpszUsername, string lpszDomain, string lpszPassword, int dwLogonType, int dwLogonProvider, ref IntPtr phToken);

        [DllImport("kernel32.dll", CharSet = CharSet.Auto)]
        private static extern bool CloseHandle(IntPtr handle);
    }
}
