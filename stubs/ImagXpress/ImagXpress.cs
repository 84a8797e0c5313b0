// Stand-in for Accusoft ImagXpress (not Accusoft code): ImagXpress, Licensing, LicenseEditionType, written from the
// callers in 039_ElvaRo/src/TiffUtilities.vb. Only the members they call. The unlock call is accepted as written and
// unlocks nothing; nothing here checks or grants a licence.
using System;

namespace Accusoft.ImagXpressSdk
{
    /// <summary>Edition the caller asks the toolkit to run as.</summary>
    public enum LicenseEditionType
    {
        Eval
    }

    /// <summary>Licence settings of one ImagXpress instance. Holds what the caller sets; grants nothing.</summary>
    public sealed class Licensing
    {
        internal Licensing() { }

        /// <summary>The edition the caller chose.</summary>
        public LicenseEditionType LicenseEditionChoice { get; set; }

        /// <summary>Takes the four runtime unlock codes as the caller passes them. Nothing is unlocked.</summary>
        public void UnlockRuntime(int code1, int code2, int code3, int code4)
        {
        }
    }

    /// <summary>The toolkit instance that images are loaded through.</summary>
    public sealed class ImagXpress : IDisposable
    {
        private bool _disposed;

        public ImagXpress()
        {
            Licensing = new Licensing();
        }

        public Licensing Licensing { get; private set; }

        internal void CheckNotDisposed()
        {
            if (_disposed) throw new ObjectDisposedException(nameof(ImagXpress));
        }

        public void Dispose()
        {
            _disposed = true;
        }
    }
}
