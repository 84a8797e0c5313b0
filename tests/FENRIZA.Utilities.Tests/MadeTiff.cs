using System.IO;

namespace FENRIZA.Utilities.Tests
{
    /// <summary>
    /// Writes small uncompressed bilevel TIFF files (one or more pages) for the TIFF tests:
    /// libgdiplus reads multi-page TIFFs but cannot write them.
    /// </summary>
    internal static class MadeTiff
    {
        /// <summary>Pages of width x height at 200 dpi, white with the top blackRows rows black.</summary>
        internal static byte[] Pages(int count, int width, int height, int blackRows)
        {
            int stride = (width + 7) / 8;
            var bits = new byte[stride * height];
            for (int y = blackRows; y < height; y++)
                for (int i = 0; i < stride; i++) bits[y * stride + i] = 0xFF; // 1 = white

            var ms = new MemoryStream();
            var w = new BinaryWriter(ms);
            w.Write(new byte[] { 0x49, 0x49, 42, 0 });
            w.Write(8);
            const int entries = 10;
            for (int p = 0; p < count; p++)
            {
                int ifdLength = 2 + entries * 12 + 4;
                int resolutionOffset = (int)ms.Position + ifdLength;
                int dataOffset = resolutionOffset + 8;
                int next = p == count - 1 ? 0 : dataOffset + bits.Length;
                w.Write((ushort)entries);
                Entry(w, 256, 4, (uint)width);          // ImageWidth
                Entry(w, 257, 4, (uint)height);         // ImageLength
                Entry(w, 258, 3, 1);                    // BitsPerSample
                Entry(w, 259, 3, 1);                    // Compression: none
                Entry(w, 262, 3, 1);                    // Photometric: black is zero
                Entry(w, 273, 4, (uint)dataOffset);     // StripOffsets
                Entry(w, 278, 4, (uint)height);         // RowsPerStrip
                Entry(w, 279, 4, (uint)bits.Length);    // StripByteCounts
                Entry(w, 282, 5, (uint)resolutionOffset); // XResolution
                Entry(w, 283, 5, (uint)resolutionOffset); // YResolution
                w.Write(next);
                w.Write(200u); w.Write(1u);
                w.Write(bits);
            }
            return ms.ToArray();
        }

        private static void Entry(BinaryWriter w, ushort tag, ushort type, uint value)
        {
            w.Write(tag); w.Write(type); w.Write(1u);
            if (type == 3) { w.Write((ushort)value); w.Write((ushort)0); } else w.Write(value);
        }
    }
}
