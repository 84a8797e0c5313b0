/*
 * A WCF message contract for streaming a file. The name and length travel as headers the receiver
 * must understand, and the content is the message body stream.
 */
using System;
using System.IO;
using System.ServiceModel;

namespace BenchmarkWeb.Models
{
    [MessageContract]
    public class RemoteFileInfo : IDisposable
    {
        [MessageHeader(MustUnderstand = true)]
        public string FileName { get; set; }

        [MessageHeader(MustUnderstand = true)]
        public long Length { get; set; }

        [MessageBodyMember(Order = 1)]
        public Stream Stream { get; set; }

        /// <summary>
        /// Nulls the stream after closing, so a second Dispose returns at the null check.
        /// </summary>
        public void Dispose()
        {
            if (Stream == null) return;
            Stream.Close();
            Stream = null;
        }
    }
}
