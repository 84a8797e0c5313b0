// Stand-in for WinSCP's transfer types (TransferOptions, TransferMode, TransferResumeSupport(State),
// TransferOperationResult, TransferEventArgs), written from the callers in 024 and 050. Only the members they call.
using System;
using System.Collections.Generic;

namespace WinSCP
{
    /// <summary>
    /// Options default to binary mode and to resume support that, under Default or Smart, covers
    /// files of 102400 bytes or more. A result gathers transfers and failures; Check throws a
    /// SessionRemoteException with the first failure's message and that failure as its inner
    /// exception.
    /// </summary>
    public enum TransferMode
    {
        Binary,
        Ascii
    }

    public enum TransferResumeSupportState
    {
        Default,
        On,
        Off,
        Smart
    }

    public sealed class TransferResumeSupport
    {
        public TransferResumeSupportState State { get; set; }

        /// <summary>Files of this size or more are resumable under Default/Smart.</summary>
        internal const long SmartThreshold = 100 * 1024;

        internal bool AppliesTo(long length)
        {
            switch (State)
            {
                case TransferResumeSupportState.Off: return false;
                case TransferResumeSupportState.On: return true;
                default: return length >= SmartThreshold;
            }
        }
    }

    public sealed class TransferOptions
    {
        public TransferOptions()
        {
            TransferMode = TransferMode.Binary;
            ResumeSupport = new TransferResumeSupport();
        }

        public TransferMode TransferMode { get; set; }
        public TransferResumeSupport ResumeSupport { get; private set; }
    }

    public sealed class TransferEventArgs
    {
        internal TransferEventArgs(string fileName, string destination)
        {
            FileName = fileName;
            Destination = destination;
        }

        /// <summary>The source path of the transferred file.</summary>
        public string FileName { get; private set; }
        internal string Destination { get; private set; }
    }

    public sealed class TransferOperationResult
    {
        private readonly List<TransferEventArgs> _transfers = new List<TransferEventArgs>();
        private readonly List<Exception> _failures = new List<Exception>();

        public IList<TransferEventArgs> Transfers { get { return _transfers.AsReadOnly(); } }

        internal void AddTransfer(TransferEventArgs transfer) { _transfers.Add(transfer); }
        internal void AddFailure(Exception failure) { _failures.Add(failure); }

        /// <summary>Throws the first failure of the operation, if any.</summary>
        public void Check()
        {
            if (_failures.Count > 0)
                throw new SessionRemoteException(_failures[0].Message, _failures[0]);
        }
    }

    public class SessionRemoteException : Exception
    {
        internal SessionRemoteException(string message, Exception inner) : base(message, inner) { }
    }
}
