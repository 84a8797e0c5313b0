// Part of the ImagXpress stand-in (not Accusoft code): writes a CCITT group 4 TIFF through libtiff (the Debian package
// libtiff6, which libgdiplus already needs). TIFFSetField is variadic, so the fields are set through TIFFVSetField with
// a va_list built here in the x86-64 System V layout (all arguments in the overflow area).
using System;
using System.IO;
using System.Runtime.InteropServices;

namespace Accusoft.ImagXpressSdk
{
    internal static class LibTiff
    {
        private const string Lib = "libtiff.so.6";

        private const uint TagImageWidth = 256, TagImageLength = 257, TagBitsPerSample = 258, TagCompression = 259,
            TagPhotometric = 262, TagFillOrder = 266, TagSamplesPerPixel = 277, TagRowsPerStrip = 278,
            TagXResolution = 282, TagYResolution = 283, TagPlanarConfig = 284, TagResolutionUnit = 296;
        private const long CompressionCcittFax4 = 4, PhotometricMinIsWhite = 0, FillOrderMsb2Lsb = 1,
            PlanarConfigContig = 1, ResUnitInch = 2;

        [DllImport(Lib, CallingConvention = CallingConvention.Cdecl)]
        private static extern IntPtr TIFFOpen(string name, string mode);

        [DllImport(Lib, CallingConvention = CallingConvention.Cdecl)]
        private static extern int TIFFVSetField(IntPtr tif, uint tag, IntPtr ap);

        [DllImport(Lib, CallingConvention = CallingConvention.Cdecl)]
        private static extern int TIFFWriteScanline(IntPtr tif, byte[] buf, uint row, ushort sample);

        [DllImport(Lib, CallingConvention = CallingConvention.Cdecl)]
        private static extern void TIFFClose(IntPtr tif);

        /// <summary>
        /// Encodes 1-bit rows (set bit = black) as a single-strip G4 TIFF and returns the file's bytes.
        /// </summary>
        public static byte[] WriteG4(byte[] bits, int stride, int width, int height, float dpiX, float dpiY)
        {
            if (!Environment.Is64BitProcess || Environment.OSVersion.Platform != PlatformID.Unix)
                throw new PlatformNotSupportedException("The G4 TIFF writer of this stand-in needs 64-bit Linux with libtiff6.");

            string file = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() + ".tif");
            IntPtr tif = TIFFOpen(file, "w");
            if (tif == IntPtr.Zero) throw new IOException("libtiff could not create " + file);
            try
            {
                SetLong(tif, TagImageWidth, width);
                SetLong(tif, TagImageLength, height);
                SetLong(tif, TagBitsPerSample, 1);
                SetLong(tif, TagSamplesPerPixel, 1);
                SetLong(tif, TagCompression, CompressionCcittFax4);
                SetLong(tif, TagPhotometric, PhotometricMinIsWhite);
                SetLong(tif, TagFillOrder, FillOrderMsb2Lsb);
                SetLong(tif, TagPlanarConfig, PlanarConfigContig);
                SetLong(tif, TagRowsPerStrip, height);
                SetLong(tif, TagResolutionUnit, ResUnitInch);
                SetDouble(tif, TagXResolution, dpiX > 0 ? dpiX : 300);
                SetDouble(tif, TagYResolution, dpiY > 0 ? dpiY : 300);

                var row = new byte[stride];
                for (int y = 0; y < height; y++)
                {
                    Buffer.BlockCopy(bits, y * stride, row, 0, stride);
                    if (TIFFWriteScanline(tif, row, (uint)y, 0) != 1) throw new IOException("libtiff could not write row " + y);
                }
            }
            finally
            {
                TIFFClose(tif);
            }
            try
            {
                return File.ReadAllBytes(file);
            }
            finally
            {
                try { File.Delete(file); } catch (IOException) { }
            }
        }

        private static void SetLong(IntPtr tif, uint tag, long value)
        {
            Set(tif, tag, value);
        }

        private static void SetDouble(IntPtr tif, uint tag, double value)
        {
            Set(tif, tag, BitConverter.DoubleToInt64Bits(value));
        }

        // va_list (x86-64 System V): { uint gp_offset; uint fp_offset; void* overflow_arg_area; void* reg_save_area }.
        // gp_offset 48 and fp_offset 176 mark the register areas as used up, so va_arg reads the one 8-byte slot below.
        private static void Set(IntPtr tif, uint tag, long slot)
        {
            IntPtr overflow = Marshal.AllocHGlobal(16);
            IntPtr ap = Marshal.AllocHGlobal(24);
            try
            {
                Marshal.WriteInt64(overflow, 0, slot);
                Marshal.WriteInt64(overflow, 8, 0);
                Marshal.WriteInt32(ap, 0, 48);
                Marshal.WriteInt32(ap, 4, 176);
                Marshal.WriteIntPtr(ap, 8, overflow);
                Marshal.WriteIntPtr(ap, 16, IntPtr.Zero);
                if (TIFFVSetField(tif, tag, ap) != 1) throw new IOException("libtiff rejected TIFF tag " + tag);
            }
            finally
            {
                Marshal.FreeHGlobal(ap);
                Marshal.FreeHGlobal(overflow);
            }
        }
    }
}
