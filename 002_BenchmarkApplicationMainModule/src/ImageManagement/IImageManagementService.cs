/*
 * Declares document image access. Current and original images are read by document id, and an
 * image is saved to a given share and path, optionally overwriting read-only files.
 */
using System.Xml.Serialization;

namespace Benchmark.Application.MainModule.ImageManagement
{
    public interface IImageManagementService
    {
        byte[] GetCurrentImage(int documentId);

        byte[] GetOriginalImage(int documentId);

        bool SaveImage(int documentId, byte[] document, string extension, string documentShare, string documentPath,
            bool overwriteReadOnly);

        /// <summary>
        /// original chooses between the two versions that GetCurrentImage and GetOriginalImage
        /// read.
        /// </summary>
        bool HasImage(int documentId, bool original);
    }
}
