using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using
System.Runtime.InteropServices;

namespace FENRIZA.AppServices.Utility
{
    /// <summary>
    /// Static helpers for multi-page TIFF bytes and for 1bpp, 24bpp and 32bpp bitmaps held in
    /// memory. The private constructor keeps the class from being instantiated.
    /// </summary>
    public class Tiff
    {
        #region Constructor
        private Tiff() { }
        #endregion
        #region Public Methods
        /// <summary>
        /// Returns the number of pages in a multi-page TIFF file
        /// </summary>
        /// <param name="filename">The filename of the file to scan</param>
        /// <returns>Integer value for number of pages in the specified TIFF file</returns>
        public static Int32 PageCount(string filename)
        {
            Int32 cntPage = 0;

            // Disposing the image releases the file, which GDI+ keeps open while the image is
            // alive.
            using (Bitmap b = (Bitmap)Image.FromFile(filename))
            {
                cntPage = b.GetFrameCount(FrameDimension.Page);
            }

            return cntPage;
        }
                
        /// <summary>
        /// Returns a TIFF as a byte() from a System.Drawing.Bitmap.
        /// </summary>
        public static Byte[] FromBitmap(Bitmap bitmap)
        {
            Byte[] tiffBytes = null;

            // The first encoder whose MIME type matches "image/tiff", ignoring case, is used. If
            // no encoder matches, the method returns null.
            foreach (ImageCodecInfo encoder in ImageCodecInfo.GetImageEncoders())
            {
                if (string.Compare(encoder.MimeType, "image/tiff", true) == 0)
                {
                    EncoderParameters encoderParams = new EncoderParameters(1);
                    // CCITT Group 4 is a black-and-white compression, so callers pass 1bpp
                    // bitmaps. CropTopOfTIF does this with its Format1bppIndexed clone.
                    encoderParams.Param[0] = new EncoderParameter(new System.Drawing.Imaging.Encoder(System.Drawing.Imaging.Encoder.Compression.Guid), (Int64)EncoderValue.CompressionCCITT4);
                    MemoryStream newTiff = new MemoryStream();
                    bitmap.Save(newTiff, encoder, encoderParams);

                    encoderParams.Dispose();
                    tiffBytes = newTiff.AsByteArray();
                    break;
                }
            }

            return tiffBytes;
        }
        /// <summary>
        /// Copies the DPI first so the new bitmap keeps its physical size. It then copies every
        /// tag, or PropertyItem, of the source onto the destination.
        /// </summary>
        private static void CopyTags(Bitmap source, Bitmap destination)
        {
            destination.SetResolution(source.HorizontalResolution, source.VerticalResolution);

            foreach (PropertyItem item in source.PropertyItems)
            {
                destination.SetPropertyItem(item);
            }
        }
        /// <summary>
        /// Cuts a band off the top of the first frame and returns it as a single-page CCITT4 TIFF.
        /// A crop at least as tall as the image leaves a height of zero or less, and Clone then
        /// throws.
        /// </summary>
        public static byte[] CropTopOfTIF(ref byte[] bitmap, double inchesToCrop)
        {
            try
            {
                using (Bitmap origbitmap = new Bitmap(bitmap.AsMemoryStream()))
                {
                    // Inches are turned into rows at the vertical DPI, and the cast truncates. For
                    // example, 0.5 in at 200 dpi is 100 rows, and 0.33 in at 200 dpi is 66 rows.
                    int offset = (int)(inchesToCrop * origbitmap.VerticalResolution);
                    Rectangle section = new Rectangle(0, offset, origbitmap.Width, origbitmap.Height - offset);
                    // Only the active frame, which is frame 0 of a newly loaded bitmap, is cloned.
                    // The 1bpp format is what the CCITT4 encoder in FromBitmap needs.
                    using (Bitmap newbitmap = origbitmap.Clone(section, PixelFormat.Format1bppIndexed))
                    {
                        CopyTags(origbitmap, newbitmap);
                        return Tiff.FromBitmap(newbitmap);
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns a collection of single-paged TIFFs as a byte()'s from a multi-page TIFF passed in as byte().
        /// </summary>
        public static List<byte[]> ToSinglePages(byte[] multiPageTif)
        {
            List<byte[]> pages = new List<byte[]>();

            try
            {
                // GDI+ reads frames from the stream on demand, so the stream has to stay readable
                // for as long as frames are being selected.
                using (Bitmap fullPages = new Bitmap(multiPageTif.AsMemoryStream()))
                {
                    int count = fullPages.GetFrameCount(FrameDimension.Page);
                    for (int idx = 0; idx <= count - 1; idx++)
                    {
                        //save each frame to a bytearray.
                        fullPages.SelectActiveFrame(FrameDimension.Page, idx);
                        // Save writes only the currently selected frame, so each call yields one
                        // page. Because of CCITT4, the pages are expected to be bilevel.
                        pages.Add(FromBitmap(fullPages));
                    }
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return pages;
        }




        /// <summary>
        /// Returns a collection of single-paged TIFFs as Images from a multi-page local TIFF.
        /// </summary>
        public static List<Image> GetSinglePages(string filePath)
        {
            List<Image> pages = new List<Image>();
            try
            {
                // A missing file gives an empty list, not an exception.
                if (File.Exists(filePath))
                {
                    using (Image fullPages = new Bitmap(filePath))
                    {
                        int count = fullPages.GetFrameCount(FrameDimension.Page);
                        for (int idx = 0; idx < count; idx++)
                        {
                            fullPages.SelectActiveFrame(FrameDimension.Page, idx);
                            // Copying the frame makes a bitmap that does not depend on the source,
                            // so the file can be released. The copy is 32bpp ARGB, which
                            // GetBlackPixelCount accepts. The caller owns each Image and must
                            // dispose it.
                            pages.Add(new Bitmap(fullPages));
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return pages;
        }

        /// <summary>
        /// Returns a collection of single-paged TIFFs as a Byte array's from a multi-page local TIFF.
        /// </summary>
        public static List<byte[]> GetSinglePagesBytes(string filePath)
        {
            List<byte[]> pages = new List<byte[]>();
            try
            {
                if (File.Exists(filePath))
                {
                    using (Image fullPages = new Bitmap(filePath))
                    {
                        MemoryStream tempStream = null;

                        int count = fullPages.GetFrameCount(FrameDimension.Page);
                        for (int idx = 0; idx < count; idx++)
                        {
                            using (tempStream = new MemoryStream())
                            {
                                fullPages.SelectActiveFrame(FrameDimension.Page, idx);
                                // No encoder parameters are passed here, so pages keep the default
                                // TIFF compression and colour pages work. ToSinglePages, by
                                // contrast, forces CCITT4.
                                fullPages.Save(tempStream, ImageFormat.Tiff);
                                pages.Add(tempStream.ToArray());
                            }
                        }
                    }
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return pages;
        }


        /// <summary>
        /// returns a bitmap from a collection of single-page tiffs
        /// </summary>
        /// <param name="pages">a collection of single-page tiffs stored as byte arrays</param>
        /// <returns>multi-page tiff as a byte array</returns>
        public static byte[] FromSinglePagesToMultiPage(List<byte[]> pages)
        {
            // With no pages this throws ArgumentException. A single page is returned as it is,
            // without being re-encoded. The result stays null if no TIFF encoder is found.
            byte[] multiPageBytes = null;
            try
            {
                if (pages.Count < 2)
                {
                    //dump back these pages; there aren't enough to compile as necessary
                    if (pages.Count > 0) return pages[0];
                    else throw new ArgumentException("There are 0 pages to compile together");
                }
                MemoryStream newTiff = new MemoryStream();
                Bitmap tif = null;

                foreach (ImageCodecInfo encoder in ImageCodecInfo.GetImageEncoders())
                {
                    if (string.Compare(encoder.MimeType, "image/tiff", true) == 0)
                    {
                        // Slot 0 holds the save flag, which changes for each stage. Slot 1 holds
                        // the CCITT4 compression and stays fixed for every page.
                        EncoderParameters encoderParams = new EncoderParameters(2);
                        encoderParams.Param[1] = new EncoderParameter(new System.Drawing.Imaging.Encoder(System.Drawing.Imaging.Encoder.Compression.Guid), (Int64)EncoderValue.CompressionCCITT4);

                        //read each page
                        for (int i = 1; i <= pages.Count; i++)
                        {
                            Bitmap singleTif = new Bitmap(pages[i - 1].AsMemoryStream());

                            if (i == 1)
                            {
                                tif = singleTif;//set the first bitmap to begin building multi-page tiff

                                // The first page is saved with MultiFrame, which opens a
                                // multi-frame file in newTiff. Every later page has to be appended
                                // to this same bitmap.
                                encoderParams.Param[0] = new EncoderParameter(System.Drawing.Imaging.Encoder.SaveFlag, (Int64)EncoderValue.MultiFrame);
                                tif.Save(newTiff, encoder, encoderParams);//save the bitmap for now as the first page to be stored in newTiff

                            }
                            else
                            {
                                // FrameDimensionPage tells SaveAdd to append the given bitmap as a
                                // new page.
                                encoderParams.Param[0] = new EncoderParameter(System.Drawing.Imaging.Encoder.SaveFlag, (Int64)EncoderValue.FrameDimensionPage);

                                //save each single bitmap to the multi so as to add each page
                                tif.SaveAdd(singleTif, encoderParams);
                                if (i == pages.Count)
                                {
                                    //last time around flush the Encoder
                                    encoderParams.Param[0] = new EncoderParameter(System.Drawing.Imaging.Encoder.SaveFlag, (Int64)EncoderValue.Flush);
                                    // Flush closes the multi-frame file. The stream is only a
                                    // finished TIFF after this call, so the bytes are read only
                                    // afterwards.
                                    tif.SaveAdd(encoderParams);

                                    //close the files
                                    encoderParams.Dispose();
                                    tif.Dispose();
                                    singleTif.Dispose();

                                    multiPageBytes = newTiff.AsByteArray();
                                }

                            }

                        }
                        break;
                    }
                }



            }
            catch (Exception ex)
            {
                throw ex;
            }

            return multiPageBytes;

        }

        /// <summary>
        /// Returns the lowest address of the locked pixels, so callers can walk rows forward using
        /// the absolute stride. With a negative stride the start lies Height-1 rows back. For
        /// example, a stride of -100 and a height of 10 give Scan0 - 900. A bottom-up image is then
        /// walked from its bottom row.
        /// </summary>
        internal static unsafe byte* GetBytePtrFromBitmap(BitmapData pBMPData)
        {
            IntPtr pFirstLineFirstCell = pBMPData.Scan0;
            byte* ReturnPtr;
            if (pBMPData.Stride > 0)
                ReturnPtr = (byte*)pFirstLineFirstCell.ToPointer();
            else
                ReturnPtr = (byte*)pFirstLineFirstCell.ToPointer() + pBMPData.Stride * (pBMPData.Height - 1);
            return ReturnPtr;
        }

        /// <summary>
        ///  Convert 32bppARGB File into 1bppIndex
        /// </summary> 
        public static unsafe Bitmap Convert32bppTo1bpp(Bitmap srcBmp)
        {
            int width = srcBmp.Width;
            int height = srcBmp.Height;
            Bitmap dstBmp = new Bitmap(width, height, PixelFormat.Format1bppIndexed);
            dstBmp.SetResolution(srcBmp.HorizontalResolution, srcBmp.VerticalResolution);

            Rectangle rect = new Rectangle(0, 0, width, height);
            BitmapData srcBmpData = srcBmp.LockBits(rect, ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
            BitmapData dstBmpData = dstBmp.LockBits(rect, ImageLockMode.WriteOnly, PixelFormat.Format1bppIndexed);
            IntPtr srcPtr = srcBmpData.Scan0;
            IntPtr dstPtr = dstBmpData.Scan0;
            uint srcY, srcOffset, srcX, dstX;
            byte* srcPixel, dstPixel;

            if (dstBmpData.Stride > 0)
            {
                srcPixel = (byte*)srcPtr.ToPointer();
                dstPixel = (byte*)dstPtr.ToPointer();
            }
            else
            {
                srcPixel = (byte*)srcPtr.ToPointer() + srcBmpData.Stride * (height - 1);
                dstPixel = (byte*)dstPtr.ToPointer() + dstBmpData.Stride * (height - 1);
            }
            byte* bpDst;
            byte mask;
            uint srcStride = (uint)Math.Abs(srcBmpData.Stride);
            uint dstStride = (uint)Math.Abs(dstBmpData.Stride);
            for (srcY = 0; srcY < height; srcY++)
            {
                for (srcX = 0; srcX < width; srcX++)
                {
                    // In memory, 32bpp ARGB is stored as B, G, R, A, so offset +1 is the green
                    // byte. Only green decides the result; red, blue and alpha are ignored.
                    srcOffset = srcY * srcStride + srcX * 4 + 1;
                    bpDst = dstPixel + (srcY * dstStride + (int)(srcX / 8));
                    // Pixels are packed eight to a byte, with the most significant bit first. For
                    // example, x = 10 lands in byte 1 with mask 0x20.
                    mask = (byte)(0x80 >> (int)(srcX % 8));
                    // A green value of 127 or more sets the bit, which is white in the default
                    // 1bpp palette. Anything lower clears it. For example, 200 becomes white and
                    // 100 becomes black.
                    if (*(srcPixel + srcOffset) >= 127)
                    {
                        *bpDst = (byte)(*bpDst | mask);
                    }
                    else
                    {
                        *bpDst = (byte)(*bpDst & ~mask);
                    }
                }
            }
            srcBmp.UnlockBits(srcBmpData);
            dstBmp.UnlockBits(dstBmpData);
            return dstBmp;
        }

        /// <summary>
        /// Generic overload to return count of black pixels instead of boolean (using accepted p1BitBitmap param)
        /// </summary>
        public static int GetBlackPixelCount(Bitmap p1BitBitmap, Rectangle Rect)
        {
            return GetBlackPixelCount(p1BitBitmap, Rect, false);
        }

        /// <summary>
        /// If pbReturnTrueIfAnyPixelIsBlack is true, returns -1 when a black pixel is found, 0 when no black pixel is found.
        /// Otherwise: Returns the number of black pixels in the rectangle passed in.  Rectangle param 
        /// understands the width and height of the bitmap as these may be a page-change ahead in a 
        ///  multi-page TIFF.
        /// </summary>
        public static unsafe int GetBlackPixelCount(Bitmap p1BitBitmap, Rectangle Rect, bool pbReturnTrueIfAnyPixelIsBlack)
        {

            // Only 1bpp and 32bpp ARGB are accepted. A 32bpp bitmap is first thresholded to 1bpp
            // by Convert32bppTo1bpp.
            if (p1BitBitmap.PixelFormat != PixelFormat.Format1bppIndexed && p1BitBitmap.PixelFormat != PixelFormat.Format32bppArgb)
                throw new Exception("Source Bitmap not Format1bppIndexed or 32bppArgb.");

            if (p1BitBitmap.PixelFormat == PixelFormat.Format32bppArgb)
                p1BitBitmap = Convert32bppTo1bpp(p1BitBitmap);

            bool releaseFlag = false;
            BitmapData srcData = p1BitBitmap.LockBits(Rect, ImageLockMode.ReadOnly, PixelFormat.Format1bppIndexed);
            releaseFlag = true;
            try
            {
                int byteIndex = 0;
                int blackCount = 0;
                int rowEnd = 0;
                int b = 0;
                int bitVal = 0;

                // This is the row length in bits, and x below is a bit index across the whole
                // locked block. For example, a 4-byte stride gives 32 bits per row, so row 2
                // starts at bit 64, which is byte 8.
                int stride = Math.Abs(srcData.Stride) * 8;
                byte* srcPtr = Tiff.GetBytePtrFromBitmap(srcData);
                for (int y = 0; y < srcData.Height; ++y)
                {
                    Console.WriteLine("");

                    int newPos = y * stride;

                    rowEnd = newPos + srcData.Width - 1;
                    for (int x = newPos; x <= rowEnd; ++x)
                    {
                        byteIndex = x / 8;
                        bitVal = 1 << (7 - (x % 8));
                        // A clear bit is counted as black, whatever the palette says. The order of
                        // rows does not change the count.
                        b = *(srcPtr + byteIndex) & bitVal;
                        if (b == 0)
                        {
                            blackCount += 1;
                            if (pbReturnTrueIfAnyPixelIsBlack) return -1;
                        }
                    }
                }
                //if a black pixel wasn't found...
                return blackCount;
            }
            catch (Exception ex)
            {
                // The wrapped exception carries the full text of the original one. The finally
                // block still unlocks the bits, including after the early -1 return.
                throw new ApplicationException(ex.ToString(), ex);
            }
            finally
            {
                if (releaseFlag)
                {
                    try
                    {
                        p1BitBitmap.UnlockBits(srcData);
                    }
                    catch (Exception ex)
                    {
                        throw new ApplicationException(ex.ToString(), ex);
                    }
                }
            }
        }
        #region Converting Barcode image to 1 bit format
        /// <summary>
        /// Thresholds a 24bpp RGB bitmap to a new 1bpp bitmap, which the caller owns.
        /// </summary>
        public static unsafe Bitmap Convert24BitTo1Bit(Bitmap p24BitBitmap)
        {
            if (p24BitBitmap.PixelFormat != PixelFormat.Format24bppRgb)
            {
                throw new Exception("Bitmap not Format24bppRgb.");
            }

            try
            {
                Bitmap bm1Bit = new Bitmap(p24BitBitmap.Width, p24BitBitmap.Height, PixelFormat.Format1bppIndexed);
                // The page keeps its resolution, as in Convert32bppTo1bpp (libgdiplus loads bilevel TIFF pages as 24bpp).
                bm1Bit.SetResolution(p24BitBitmap.HorizontalResolution, p24BitBitmap.VerticalResolution);
                BitmapData destData = bm1Bit.LockBits(new Rectangle(0, 0, bm1Bit.Width, bm1Bit.Height), ImageLockMode.ReadWrite, PixelFormat.Format1bppIndexed);
                BitmapData srcData = p24BitBitmap.LockBits(new Rectangle(0, 0, bm1Bit.Width, bm1Bit.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb);
                byte* destPtr = GetBytePtrFromBitmap(destData);
                int destStride = Math.Abs(destData.Stride);
                int destIndex, srcRow, srcIndex;
                byte* srcPtr = GetBytePtrFromBitmap(srcData);
                int srcStride = Math.Abs(srcData.Stride);
                int srcWidth = p24BitBitmap.Width;
                int srcHeight = p24BitBitmap.Height;


                for (int y = 0; y < srcHeight; ++y)
                {
                    destIndex = y * destStride;
                    srcRow = y * srcStride;
                    for (int x = 0; x < srcWidth; ++x)
                    {
                        srcIndex = srcRow + x * 3;
                        // In 24bpp RGB the bytes are stored as B, G, R, so only the blue byte is
                        // tested. For example, 51 sets the bit and 50 does not. Bits are only ever
                        // set, never cleared.
                        if (srcPtr[srcIndex] > 50)
                        {
                            *(destPtr + destIndex + (x >> 3)) |= (byte)(0x80 >> (x & 0x7));
                        }
                    }
                }
                bm1Bit.UnlockBits(destData);
                p24BitBitmap.UnlockBits(srcData);
                return bm1Bit;
            }
            catch
            {
                throw;
            }
        }
        #endregion
        #region Shrink1bppBmp
        /// <summary>
        /// Shrinks the region at oldX, oldY of size oldWidth x oldHeight into the whole of
        /// newFrame. A destination bit is set if any source pixel with its bit set overlaps it with
        /// a non-zero weight. The output is written as packed 1-bit rows, so newFrame is expected
        /// to be 1bpp.
        /// </summary>
        public static unsafe void Shrink1bppBmp(Bitmap oldFrame, Bitmap newFrame, int oldX, int oldY, int oldWidth, int oldHeight)
        {
            BitmapData oldBM = oldFrame.LockBits(new Rectangle(0, 0, oldFrame.Width, oldFrame.Height),
                ImageLockMode.ReadOnly, oldFrame.PixelFormat);
            BitmapData newBM = newFrame.LockBits(new Rectangle(0, 0, newFrame.Width, newFrame.Height),
                ImageLockMode.ReadWrite, newFrame.PixelFormat);

            // set up pointers to start of active region in bitmaps
            int o = 0;
            int b = 0;
            if (oldFrame.PixelFormat == PixelFormat.Format1bppIndexed)
            {
                // ScanLine is a 8 bit bitmap: 8 consecutive horizontal pixels (MSB first)
                o = oldX / 8;	         // X position of pixel byte
                b = 7 - (oldX & 0x7);     // shift to bit position in pixel byte
            }
            else
            {
                throw new ApplicationException("Input Bitmap must be 1bpp");
            }

            // o is now the byte offset of the first region pixel in the source.
            o += oldY * oldBM.Stride;  // add Y position



            int n = 0;

            // get pixel coefficients for x & y (in 12 bit fix point numbers in interleaved pairs): 
            // low res coefficient, difference coefficient where d = h - l
            int[] Xcoefs, Ycoefs;
            // There is one (l, d) pair per source column and per source row. The pairs map the
            // source onto the new size.
            Xcoefs = CreateCoefficients(oldWidth, newFrame.Width);
            Ycoefs = CreateCoefficients(oldHeight, newFrame.Height);

            byte np = 0; // new pixel -> nothing or something
            byte s = 0; // byte under construction
            int sb = b; // bit position under construction
            s = *((byte*)oldBM.Scan0.ToPointer() + o);
            // One original pixel fraction per bit...
            int depth = 4;
            depth = 1;
            // set up offset pointers
            int nLineBytes = depth * newFrame.Width * 4; // one line of bytes
            // depth is 1, so each destination pixel has one uint accumulator. line holds two such
            // rows, and they alternate between the current row and the next one.
            int lineInts = depth * newFrame.Width; // one line of unsigned ints

            // lines for pixel fraction calculation using integer maths
            // 2 lines, first one initialised to zero each N lines
            uint[] line = new uint[2 * depth * newFrame.Width];

            // line offsets
            int li = 0; // index into 2 lines buffer - start of line 0
            int li2;	// - start of line 1

            uint pa; // pixel calculation
            int Yindex = 0;
            // This is equivalent to using floats for every pixel...
            for (int dy = 0; dy < newFrame.Height; )
            {
                int oldLine = o;		// update origin line pointer
                o += oldBM.Stride;
                s = *((byte*)oldBM.Scan0.ToPointer() + oldLine++);
                sb = 1 << b;

                int nTInts = li;		// update original scanline index
                li2 = lineInts;			// pointer to inline[1] - next pixels line up
                int Xindex = 0;

                // x and y coefficients * 2 - for interleaved coefficients
                int nYc = Ycoefs[Yindex + 1];
                // A positive d on the row means this source row straddles a destination row
                // boundary, so part of its weight spills into the next row.
                bool DoY = (nYc > 0);	// do coefficient calc (d > 0)?

                for (int dx = 0; dx < newFrame.Width; )
                {
                    int nYl = Ycoefs[Yindex];
                    int l = Xcoefs[Xindex];
                    pa = (uint)(l * nYl);

                    // We need a pixel
                    if (sb == 0)
                    {
                        s = *((byte*)oldBM.Scan0.ToPointer() + oldLine++);
                        sb = 0x80; // Start at MSB
                    }

                    // can be optimised - if d=0 as a lot of zeroes added in pixel aggregation
                    if ((s & sb) > 0)
                        np = 255;
                    else
                        np = 0;

                    sb = (byte)(sb >> 1);

                    // Weights run up to 4096 x 4096 x 255. Only whether a sum is zero or not is
                    // used afterwards.
                    line[nTInts] += pa * np;

                    // if its not the last pixel in line
                    // removed array lookup, same as XC so just test for zero (orig 3 lines in orig code)
                    int d = Xcoefs[Xindex + 1];
                    // A positive d means the source pixel straddles into the next destination
                    // column. A d of -1 means it ends exactly on the boundary, so nothing spills
                    // over.
                    bool DoX = (d > 0);
                    if (DoX)
                    {
                        // combined pixel optimisation - not using differential coefs (.d) 
                        // pl.l + pd.d => combine coefficients together to get new coefficient
                        // i.e. pl.l = pl.l + pd.0 & pd.d = pl.0 + pd.d
                        pa = (uint)(d * nYl);
                        line[nTInts + 1] += pa * np;
                    }

                    // if not the last line the calculate 
                    // ditto for last line (we don't need to for this line - the next will init it 0
                    if (DoY)
                    {
                        // if its not the last pixel in a line
                        if (DoX)
                        {
                            // lower l*dY left pixel
                            uint nHYCXC = (uint)(d * nYc);
                            line[li2 + 1] += nHYCXC * np;
                        }

                        // pixel bottom left if not last pixel in line as a partial will be added to the next of this
                        uint upa = (uint)(l * nYc);
                        line[li2] += upa * np;
                    }

                    // only increment dest X if we've subtracted the original..
                    if (d != 0)
                    {
                        // Any non-zero d, including -1, closes the current destination column.
                        dx++;
                        nTInts += depth;
                        li2 += depth;
                    }


                    Xindex += 2;		// index into interleaved coefs
                }

                // if last line this pixel is zero - not required??
                if (nYc != 0)
                {
                    nTInts = li;
                    int l = 0;

                    // Set the byte area...
                    byte bb = 0x80;
                    byte ss = 0;

                    for (; nTInts < (li + depth * newFrame.Width); nTInts++)
                    {
                        // Opt: set it...rather than xor in
                        if (line[nTInts] > 0)
                        {
                            // Any non-zero accumulated weight sets the output bit.
                            ss |= bb;
                        }

                        bb >>= 1;
                        if (bb == 0)
                        {
                            bb = 0x80;
                            *((byte*)(void*)newBM.Scan0 + n + l) = ss;
                            ss = 0;
                            l++;
                        }

                    }
                    // Save the resting byte..?
                    if (bb != 0x80)
                    {
                        *((byte*)(void*)newBM.Scan0 + n + l) = ss;
                    }

                    // swap lines...
                    int swap = lineInts;
                    // The rows swap places. The row just written is cleared and becomes the spill
                    // target for the next destination row.
                    lineInts = li;
                    li = swap;

                    // nLineBytes / 4 equals one row of accumulators.
                    for (int i = lineInts; i < lineInts + nLineBytes / 4; i++)
                        line[i] = 0;

                    // update destination line pointer
                    dy++;
                    n += newBM.Stride;
                }

                Yindex += 2;
            }

            // we're done with the pointed bitmaps now
            oldFrame.UnlockBits(oldBM);
            newFrame.UnlockBits(newBM);
        }

        /// <summary>
        /// Returns length pairs of (l, d) in units of 1/4096. l is the weight a source pixel gives
        /// the current destination pixel. d is the weight it gives the next one, or -1 when it ends
        /// exactly on a boundary, or 0 when it lies entirely inside. For example, length 3 and
        /// newLength 2 give (2730, 0), (1365, 1365) and (2730, -1). Each destination pixel then
        /// sums to about 4096. When newLength is at most length, the last pair always has d = -1,
        /// and that is what emits the last row and column. A length of 0 divides by zero.
        /// </summary>
        private static int[] CreateCoefficients(int length, int newLength)
        {
            // the fraction out of 4096
            // is 4096 * fraction of pixel (l - low) that is visible
            //    4096 * fraction of pixel (h - high) that is visible
            // l+h should add up to 4096 (approx)
            // distributes these 0->4096 using common denominator of length.
            // eg. resize 1->3 look for n,n+1 mapping
            //   wc = 33% = 1365
            //	=  0->1364
            //   w bytes = 1365 + 1365 + (1366 * 2)
            //	 l = 1365, d=1
            //	 l = 1365, d=1
            //	 l = 2730, d=-1

            int accum = 0;
            // interleaved array of low coefficient and difference coefficient
            // can do both with one calculation.
            int[] Linterp = new int[length * 2];

            // l + d = 4096... after accounting for difference

            // fraction = length of new pixel as a fraction of a 4096 unit pixel
            int fraction = (newLength << 12) / length;
            int innerMax = length;

            for (int i = 0; i < (Linterp.Length); i += 2)
            {
                // fraction of old pixel covered by new pixel
                int tl = accum + newLength;
                // The source pixel crosses a destination boundary, so its weight is split at that
                // boundary.
                if (tl > length)
                {
                    Linterp[i] = ((length - accum) << 12) / innerMax;
                    Linterp[i + 1] = ((tl - length) << 12) / innerMax;
                    tl = (tl) - length;
                    //i.e.
                    // l + h = 4096
                    // d = 1-2(h/4096) - (1 - 2l /4096) = 2l/4096 - 2h/4096
                    // l = 0.5 + d/2

                }
                else
                {
                    // coefficient field
                    //use precalculated
                    Linterp[i] = fraction;
                    // difference field (low res)
                    // d = c - l = c - 0.5 - d/2
                    // d = 1 - 2h/4096 - 1 + 2l/4096
                    if (tl == length)
                    {
                        // The boundary falls exactly at the end of this source pixel, and accum
                        // starts again from 0.
                        Linterp[i + 1] = -1;
                        tl = 0;
                    }
                }
                // accumulate total fraction
                accum = tl;
            }
            return Linterp;
        }
        #endregion
        #endregion Public Methods
    }
}
