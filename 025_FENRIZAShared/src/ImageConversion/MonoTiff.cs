/*
 * Turns GDI+ images into TIFF bytes written by hand as little-endian TIFF, for the Mono path.
 * Encode, Merge, MergeFiles and Split first turn each input image or TIFF frame into a Page
 * through ReadPage, which flattens it onto white and then either thresholds it to 1 bit or keeps
 * it as RGB. Write then serialises the pages as one chain of IFDs, one PackBits strip per page.
 * When a TIFF is read, BilevelFrames scans its raw tags and Frames decodes its pages, and the two
 * lists are matched by index to decide which pages stay 1-bit. The only shared state is Active,
 * which holds the result of a runtime check made once.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;

namespace FENRIZA.Shared.ImageConversion
{
    /// <summary>
    /// Tiff's other path under Mono. libgdiplus reads TIFF but cannot write a 1-bit TIFF, a multi-page TIFF or
    /// encoder options, and WPF's TIFF codec is not there at all; so under Mono pages are written here: black-and-white
    /// pages as 1-bit, others as 24-bit RGB, PackBits-compressed, one page per image, resolution kept.
    /// </summary>
    internal static class MonoTiff
    {
        /// <summary>
        /// True when the Mono runtime type can be found, so it is read once per process.
        /// </summary>
        internal static readonly bool Active = Type.GetType("Mono.Runtime") != null;

        /// <summary>
        /// Data holds packed rows: for 1 bit, (Width + 7) / 8 bytes a row, most significant bit
        /// first, with a set bit meaning white; for 24 bits, R, G, B bytes a pixel.
        /// </summary>
        private class Page
        {
            public int Width, Height, Bits;
            public float DpiX, DpiY;
            public byte[] Data;
        }

        internal static byte[] Encode(IList<Image> images, bool keepColour)
        {
            List<Page> pages = new List<Page>();
            foreach (Image image in images)
                pages.Add(ReadPage(image, keepColour && image.PixelFormat != PixelFormat.Format1bppIndexed));
            return Write(pages);
        }

        /// <summary>Joins the pages; a page that was 1-bit stays 1-bit, others keep their colour.</summary>
        internal static byte[] Merge(IEnumerable<byte[]> pageBytes)
        {
            List<Page> pages = new List<Page>();
            foreach (byte[] bytes in pageBytes)
            {
                // Frame i of the decoded TIFF is matched to IFD i of the tag scan; a frame with no
                // matching entry is kept in colour.
                List<bool> bilevel = BilevelFrames(bytes);
                List<Image> frames = Frames(new MemoryStream(bytes));
                for (int i = 0; i < frames.Count; i++)
                    using (frames[i])
                        pages.Add(ReadPage(frames[i], !(i < bilevel.Count && bilevel[i])));
            }
            return Write(pages);
        }

        internal static byte[] MergeFiles(IEnumerable<string> files)
        {
            List<byte[]> pages = new List<byte[]>();
            foreach (string file in files)
                pages.Add(File.ReadAllBytes(file));
            return Merge(pages);
        }

        /// <summary>One TIFF per page: 1-bit pages stay 1-bit; others keep their colour only with retainImageFormat.</summary>
        internal static List<byte[]> Split(Stream stream, bool retainImageFormat)
        {
            // The stream is read into memory once so that the tag scan and the image decoder can
            // each read the bytes from the start.
            byte[] bytes = ReadAll(stream);
            List<bool> bilevel = BilevelFrames(bytes);
            List<byte[]> result = new List<byte[]>();
            List<Image> frames = Frames(new MemoryStream(bytes));
            for (int i = 0; i < frames.Count; i++)
                using (frames[i])
                    result.Add(Write(new List<Page> { ReadPage(frames[i], retainImageFormat && !(i < bilevel.Count && bilevel[i])) }));
            return result;
        }

        /// <summary>True when every page of the TIFF is 1 bit a pixel (also for a TIFF with no pages).</summary>
        internal static bool IsBlackAndWhite(Stream stream)
        {
            return BilevelFrames(ReadAll(stream)).TrueForAll(b => b);
        }

        private static byte[] ReadAll(Stream stream)
        {
            using (MemoryStream ms = new MemoryStream())
            {
                stream.CopyTo(ms);
                return ms.ToArray();
            }
        }

        /// <summary>Per page of a TIFF, whether it is 1 bit a pixel, read from its tags (libgdiplus hands every TIFF page over as 32-bit).</summary>
        private static List<bool> BilevelFrames(byte[] tiff)
        {
            List<bool> result = new List<bool>();
            // A buffer that does not start with a TIFF byte-order mark gives an empty list, which
            // makes callers treat every page as colour.
            if (tiff.Length < 8 || !((tiff[0] == 'I' && tiff[1] == 'I') || (tiff[0] == 'M' && tiff[1] == 'M')))
                return result;
            bool little = tiff[0] == 'I';
            Func<long, int> u16 = o => little ? tiff[o] | (tiff[o + 1] << 8) : (tiff[o] << 8) | tiff[o + 1];
            Func<long, long> u32 = o => little
                ? (uint)(tiff[o] | (tiff[o + 1] << 8) | (tiff[o + 2] << 16) | (tiff[o + 3] << 24))
                : (uint)((tiff[o] << 24) | (tiff[o + 1] << 16) | (tiff[o + 2] << 8) | tiff[o + 3]);
            // The offset of the first IFD is stored at byte 4, in the byte order the header gives.
            long ifd = u32(4);
            HashSet<long> seen = new HashSet<long>();
            // seen stops the walk when an IFD offset comes back, so a looping chain cannot loop
            // forever; an offset of 0 ends the chain.
            while (ifd > 0 && ifd + 2 <= tiff.Length && seen.Add(ifd))
            {
                int count = u16(ifd);
                // Both values start at 1, the TIFF default, so a page with neither tag counts as
                // bilevel.
                int bits = 1, samples = 1;
                for (int i = 0; i < count && ifd + 2 + i * 12 + 12 <= tiff.Length; i++)
                {
                    long entry = ifd + 2 + i * 12;
                    int tag = u16(entry), type = u16(entry + 2);
                    long n = u32(entry + 4);
                    if (tag == 258)
                        bits = n == 1 ? (type == 3 ? u16(entry + 8) : (int)u32(entry + 8)) : (n * 2 <= 4 ? u16(entry + 8) : u16(u32(entry + 8)));
                    else if (tag == 277)
                        samples = type == 3 ? u16(entry + 8) : (int)u32(entry + 8);
                }
                result.Add(bits == 1 && samples == 1);
                long next = ifd + 2 + count * 12;
                // The next-IFD pointer follows the entries (2 + count * 12 bytes after the IFD
                // start); if it lies past the end of the buffer the walk stops.
                ifd = next + 4 <= tiff.Length ? u32(next) : 0;
            }
            return result;
        }

        /// <summary>Every page of an image as its own bitmap (1-bit pages stay 1-bit).</summary>
        private static List<Image> Frames(Stream stream)
        {
            List<Image> frames = new List<Image>();
            using (Image source = Image.FromStream(stream))
            {
                // An image without frame dimensions is handled as a single page.
                int count = source.FrameDimensionsList.Length > 0 ? source.GetFrameCount(FrameDimension.Page) : 1;
                for (int i = 0; i < count; i++)
                {
                    if (count > 1) source.SelectActiveFrame(FrameDimension.Page, i);
                    // A 1-bit frame is cloned in its own format so that Encode sees
                    // Format1bppIndexed; any other frame becomes a new bitmap.
                    Bitmap copy = source.PixelFormat == PixelFormat.Format1bppIndexed
                        ? ((Bitmap)source).Clone(new Rectangle(0, 0, source.Width, source.Height), PixelFormat.Format1bppIndexed)
                        : new Bitmap(source);
                    // The resolution is copied when the source has one, so that Write can store
                    // it.
                    if (source.HorizontalResolution > 0 && source.VerticalResolution > 0)
                        copy.SetResolution(source.HorizontalResolution, source.VerticalResolution);
                    frames.Add(copy);
                }
            }
            return frames;
        }

        private static Page ReadPage(Image image, bool keepColour)
        {
            int w = image.Width, h = image.Height;
            byte[] argb = new byte[w * h * 4];
            using (Bitmap rgb = new Bitmap(w, h, PixelFormat.Format32bppArgb))
            {
                using (Graphics g = Graphics.FromImage(rgb))
                {
                    // The white background turns transparent pixels white before thresholding or
                    // dropping alpha.
                    g.Clear(Color.White);
                    g.DrawImage(image, new Rectangle(0, 0, w, h), 0, 0, w, h, GraphicsUnit.Pixel);
                }
                BitmapData data = rgb.LockBits(new Rectangle(0, 0, w, h), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
                for (int y = 0; y < h; y++)
                    Marshal.Copy(data.Scan0 + y * data.Stride, argb, y * w * 4, w * 4);
                rgb.UnlockBits(data);
            }

            bool bilevel = image.PixelFormat == PixelFormat.Format1bppIndexed || !keepColour;
            Page page = new Page { Width = w, Height = h, DpiX = image.HorizontalResolution, DpiY = image.VerticalResolution };
            if (bilevel)
            {
                // BlackIsZero: a set bit is white; the same brightness threshold as BitonalConverter.
                int stride = (w + 7) / 8;
                page.Bits = 1;
                page.Data = new byte[stride * h];
                for (int y = 0; y < h; y++)
                    for (int x = 0; x < w; x++)
                    {
                        int i = (y * w + x) * 4;
                        // R + G + B above 500 is white. For example, (200, 200, 200) sums to 600,
                        // giving a white bit; at x = 9 that is byte 1 of the row, mask 0x40.
                        if (argb[i] + argb[i + 1] + argb[i + 2] > 500)
                            page.Data[y * stride + x / 8] |= (byte)(0x80 >> (x % 8));
                    }
            }
            else
            {
                page.Bits = 24;
                page.Data = new byte[w * h * 3];
                // Locked 32bpp ARGB pixels are B, G, R, A in memory, so bytes 2, 1 and 0 give R,
                // G, B.
                for (int p = 0, i = 0; p < w * h; p++, i += 4)
                {
                    page.Data[p * 3] = argb[i + 2];
                    page.Data[p * 3 + 1] = argb[i + 1];
                    page.Data[p * 3 + 2] = argb[i];
                }
            }
            return page;
        }

        /// <summary>
        /// PackBits encoding, row by row: rowLength bytes make one row, so no run or literal ever
        /// crosses a row.
        /// </summary>
        private static byte[] PackBits(byte[] data, int rowLength)
        {
            MemoryStream output = new MemoryStream();
            for (int row = 0; row < data.Length; row += rowLength)
            {
                int end = row + rowLength, i = row;
                while (i < end)
                {
                    int run = 1;
                    while (i + run < end && run < 128 && data[i + run] == data[i]) run++;
                    if (run > 1)
                    {
                        // A run of n bytes gets the header 257 - n (that is, -(n - 1) as a signed
                        // byte): five equal bytes give 252 and then the byte.
                        output.WriteByte((byte)(257 - run));
                        output.WriteByte(data[i]);
                        i += run;
                        continue;
                    }
                    int start = i, literal = 0;
                    // A literal ends before a byte that equals the one after it, so that pair
                    // starts a run next time. For example, A B C C gives the literal "A B", then a
                    // run of two C.
                    while (i < end && literal < 128 && !(i + 1 < end && data[i + 1] == data[i]))
                    {
                        i++;
                        literal++;
                    }
                    if (literal == 0) { i++; literal = 1; }
                    output.WriteByte((byte)(literal - 1));
                    output.Write(data, start, literal);
                }
            }
            return output.ToArray();
        }

        private static byte[] Write(List<Page> pages)
        {
            MemoryStream ms = new MemoryStream();
            BinaryWriter bw = new BinaryWriter(ms);
            bw.Write((byte)'I'); bw.Write((byte)'I'); bw.Write((ushort)42);
            // This offset is filled in later, once the position of the first IFD is known.
            long nextIfdPointer = ms.Position;
            bw.Write(0u);
            for (int n = 0; n < pages.Count; n++)
            {
                Page page = pages[n];
                int rowLength = page.Bits == 1 ? (page.Width + 7) / 8 : page.Width * 3;
                byte[] strip = PackBits(page.Data, rowLength);
                uint stripOffset = (uint)ms.Position;
                bw.Write(strip);
                // A pad byte keeps what follows on an even offset, as TIFF word alignment needs.
                if ((ms.Position & 1) != 0) bw.Write((byte)0);

                uint bitsOffset = (uint)ms.Position;
                // Only 24-bit pages need the three-value BitsPerSample array; a 1-bit page stores
                // its value inline.
                if (page.Bits == 24) { bw.Write((ushort)8); bw.Write((ushort)8); bw.Write((ushort)8); }
                uint resOffset = (uint)ms.Position;
                // A missing resolution is written as 96 dpi. Each value is a RATIONAL of dpi over
                // 1, and Y follows X 8 bytes later.
                uint dpiX = (uint)Math.Round(page.DpiX > 0 ? page.DpiX : 96), dpiY = (uint)Math.Round(page.DpiY > 0 ? page.DpiY : 96);
                bw.Write(dpiX); bw.Write(1u); bw.Write(dpiY); bw.Write(1u);

                // Entries stay in ascending tag order, as TIFF readers expect. Photometric is 1
                // (BlackIsZero) for 1-bit and 2 (RGB) otherwise, and one strip covers the whole
                // page.
                List<uint[]> tags = new List<uint[]>
                {
                    new uint[] { 254, 4, 1, pages.Count > 1 ? 2u : 0u },
                    new uint[] { 256, 4, 1, (uint)page.Width },
                    new uint[] { 257, 4, 1, (uint)page.Height },
                    page.Bits == 1 ? new uint[] { 258, 3, 1, 1 } : new uint[] { 258, 3, 3, bitsOffset },
                    new uint[] { 259, 3, 1, 32773 },
                    new uint[] { 262, 3, 1, page.Bits == 1 ? 1u : 2u },
                    new uint[] { 273, 4, 1, stripOffset },
                    new uint[] { 277, 3, 1, page.Bits == 1 ? 1u : 3u },
                    new uint[] { 278, 4, 1, (uint)page.Height },
                    new uint[] { 279, 4, 1, (uint)strip.Length },
                    new uint[] { 282, 5, 1, resOffset },
                    new uint[] { 283, 5, 1, resOffset + 8 },
                    new uint[] { 296, 3, 1, 2 },
                    new uint[] { 297, 3, 2, (uint)n | ((uint)pages.Count << 16) }
                };
                // The previous next-IFD pointer (or the header pointer, for page 0) is patched to
                // point at this IFD, and writing then continues there.
                uint ifdOffset = (uint)ms.Position;
                ms.Position = nextIfdPointer;
                bw.Write(ifdOffset);
                ms.Position = ifdOffset;
                bw.Write((ushort)tags.Count);
                foreach (uint[] tag in tags)
                {
                    bw.Write((ushort)tag[0]); bw.Write((ushort)tag[1]); bw.Write(tag[2]);
                    // A single SHORT sits in the first two bytes of the 4-byte value field and is
                    // padded with zeros. Tag 297 packs PageNumber in the low half and the page
                    // count in the high half, which is the same order on little-endian output.
                    if (tag[1] == 3 && tag[2] == 1) { bw.Write((ushort)tag[3]); bw.Write((ushort)0); }
                    else bw.Write(tag[3]);
                }
                // The zero written next ends the chain, unless a later page overwrites it with its
                // own IFD offset.
                nextIfdPointer = ms.Position;
                bw.Write(0u);
            }
            bw.Flush();
            return ms.ToArray();
        }
    }
}
