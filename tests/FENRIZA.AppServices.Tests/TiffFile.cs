/*
 * Produces uncompressed one-bit-per-pixel pages and packs any number of them into a single TIFF
 * byte array. Drawn fills a page's rows with a fixed pattern. Build writes the header and then,
 * for each page in turn, a directory of 13 entries, an 8-byte resolution value and the raw data,
 * with each directory pointing to the next. A Page can also be built by hand, as the PDF test does
 * with compressed data.
 */
using System.Collections.Generic;
using System.IO;

namespace FENRIZA.AppServices.Tests
{
    /// <summary>
    /// Writes bilevel TIFF files for the tests: libgdiplus reads multipage and CCITT TIFFs but
    /// cannot write them.
    /// </summary>
    internal static class TiffFile
    {
        internal sealed class Page
        {
            public int Width, Height, Compression, Photometric;
            public byte[] Data;
        }

        /// <summary>Rows packed 8 pixels a byte, most significant bit first, 1 = white; a
        /// black bar across rows 10 to 13 and a black 30 x 30 box at (boxX, 40).</summary>
        internal static Page Drawn(int width, int height, int boxX)
        {
            // Each row is rounded up to whole bytes: a width of 400 gives 50 and a width of 10
            // gives 2, so every row starts on a byte boundary.
            int stride = (width + 7) / 8;
            // A new array is all zero, meaning black, so the loop only sets the bits of white
            // pixels.
            byte[] bits = new byte[stride * height];
            for (int y = 0; y < height; y++)
                for (int x = 0; x < width; x++)
                {
                    bool black = (y >= 10 && y < 14) || (x >= boxX && x < boxX + 30 && y >= 40 && y < 70);
                    if (!black)
                        bits[y * stride + x / 8] |= (byte)(0x80 >> (x % 8));
                }
            // Photometric 1: 0 is black
            return new Page { Width = width, Height = height, Compression = 1, Photometric = 1, Data = bits };
        }

        internal static byte[] Build(params Page[] pages)
        {
            MemoryStream ms = new MemoryStream();
            BinaryWriter w = new BinaryWriter(ms);
            w.Write(new byte[] { 0x49, 0x49, 42, 0 });
            // The first directory starts at offset 8, right after the 4 header bytes and this
            // 4-byte offset.
            w.Write(8);
            const int entries = 13;
            for (int p = 0; p < pages.Length; p++)
            {
                Page page = pages[p];
                // The directory takes 2 bytes for the count, 13 × 12 for the entries and 4 for the
                // next offset, 162 bytes in all.
                int ifdLength = 2 + entries * 12 + 4;
                // Each page is laid out as its directory, then the resolution rational, then the
                // data. For the first page, that puts the directory at 8, the resolution at 170
                // and the data at 178.
                int resolutionOffset = (int)ms.Position + ifdLength;
                int dataOffset = resolutionOffset + 8;
                // The next directory starts right after this page's data, and 0 ends the chain on
                // the last page.
                int next = p == pages.Length - 1 ? 0 : dataOffset + page.Data.Length;
                w.Write((ushort)entries);
                // Entries are written in ascending tag order, as TIFF readers expect.
                Entry(w, 256, 4, (uint)page.Width);
                Entry(w, 257, 4, (uint)page.Height);
                Entry(w, 258, 3, 1);
                Entry(w, 259, 3, (uint)page.Compression);
                Entry(w, 262, 3, (uint)page.Photometric);
                Entry(w, 273, 4, (uint)dataOffset);
                Entry(w, 277, 3, 1);
                Entry(w, 278, 4, (uint)page.Height);
                Entry(w, 279, 4, (uint)page.Data.Length);
                // The horizontal and vertical resolution both point at the same rational.
                Entry(w, 282, 5, (uint)resolutionOffset);
                Entry(w, 283, 5, (uint)resolutionOffset);
                Entry(w, 284, 3, 1);
                Entry(w, 296, 3, 2);
                w.Write(next);
                // 200 dots an inch
                w.Write(200);
                w.Write(1);
                w.Write(page.Data);
            }
            return ms.ToArray();
        }

        /// <summary>
        /// Writes a 12-byte entry: tag, type, a count of 1 and a 4-byte value field. A type 3
        /// (short) value fills the first two bytes and is padded with zero; any other type writes
        /// all four bytes.
        /// </summary>
        private static void Entry(BinaryWriter w, ushort tag, ushort type, uint value)
        {
            w.Write(tag);
            w.Write(type);
            w.Write(1);
            if (type == 3) { w.Write((ushort)value); w.Write((ushort)0); }
            else w.Write(value);
        }
    }
}
