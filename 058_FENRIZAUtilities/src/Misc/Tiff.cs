using System;
using System.IO;
using FENRIZA.AppServices.Utility;
using System.Drawing.Imaging;
using System.Drawing;
using System.Collections.Generic;

namespace FENRIZA.Utilities.Misc
{
    public class Tiff
    {

        private Tiff()
        {
        }

        public static int PageCount(string filename)
        {
            int OutPut = 0;
            using (System.Drawing.Bitmap oTemp = (System.Drawing.Bitmap)System.Drawing.Image.FromFile(filename))
            {
                OutPut = oTemp.GetFrameCount(FrameDimension.Page);
            }
            return OutPut;
        }

        public static byte[] FromBitmap(System.Drawing.Bitmap bitmap)
        {
            byte[] OutPut = null;

            // Uses the first encoder whose MIME type is image/tiff (case-insensitive). If none is
            // found, the result is null.
            foreach (ImageCodecInfo cd in ImageCodecInfo.GetImageEncoders())
            {
                if (string.Compare(cd.MimeType, "image/tiff", true) ==0)
                {
                    EncoderParameters ep = new EncoderParameters(1);
                    ep.Param[0] = new EncoderParameter(new Encoder(Encoder.Compression.Guid), System.Convert.ToInt64(EncoderValue.CompressionCCITT4));

                    MemoryStream oNewStream = new MemoryStream();
                    bitmap.Save(oNewStream, cd, ep);
                    ep.Dispose();

                    // The byte array is taken from the whole stream via the AsByteArray extension.
                    OutPut = oNewStream.AsByteArray();
                    break;
                }
            }

            return OutPut;
        }

        /// <summary>
        /// Every property item from the source is copied as is. Tags describing size may then not
        /// match the destination.
        /// </summary>
        private static void CopyTags(System.Drawing.Bitmap source, System.Drawing.Bitmap destination)
        {
            destination.SetResolution(source.HorizontalResolution, source.VerticalResolution);
            foreach (PropertyItem tempPropEntry in source.PropertyItems)
            {
                destination.SetPropertyItem(tempPropEntry);
            }
        }

        public static byte[] CropTopOfTIF(ref byte[] bitmap, double inchesToCrop)
        {
            try
            {
                byte[] OutPut;
                using (System.Drawing.Bitmap bmSrc = new System.Drawing.Bitmap(bitmap.AsMemoryStream()))
                {
                    // Converts inches to pixel rows using the vertical DPI. For example, 0.5 inch
                    // at 200 DPI gives 100 rows removed. Asking to crop more than the height gives
                    // a non-positive rectangle height, and Clone fails.
                    int iPixelsToCrop = (int)(inchesToCrop * bmSrc.VerticalResolution);
                    Rectangle rect = new Rectangle(0, iPixelsToCrop, bmSrc.Width, bmSrc.Height - iPixelsToCrop);
                    // The cloned area is forced to 1bpp so that CCITT G4, which needs bilevel
                    // data, can encode it.
                    using (System.Drawing.Bitmap bmDest = bmSrc.Clone(rect, PixelFormat.Format1bppIndexed))
                    {
                        // Copies the resolution and the TIFF tags so the cropped page keeps its
                        // DPI and metadata.
                        CopyTags(bmSrc, bmDest);
                        OutPut = Tiff.FromBitmap(bmDest);
                    }
                }
                return OutPut;
            }
            catch (Exception ex)
            {
                throw ex;

            }
        }

        public static List<byte[]> ToSinglePages(byte[] multiPageTif)
        {
            List<byte[]> AllPages = new List<byte[]>();
            try
            {
                using (System.Drawing.Bitmap formImage = new System.Drawing.Bitmap(multiPageTif.AsMemoryStream()))
                {
                    // Each page is made active in turn and encoded on its own as a single-frame G4
                    // TIFF. The result is empty if there are no pages.
                    int totalPages = formImage.GetFrameCount(FrameDimension.Page);
                    if (totalPages >= 1)
                    {
                        for (int p = 0; p <= totalPages - 1; p++)
                        {
                            formImage.SelectActiveFrame(FrameDimension.Page, p);
                            AllPages.Add(Tiff.FromBitmap(formImage));
                        }
                    }
                }
            }
            catch (Exception exToSingles)
            {
                throw exToSingles;
            }

            return AllPages;

        }

        public static byte[] FromSinglePagesToMultiPage(List<byte[]> pages)
        {
            byte[] output = null;
            try
            {
                // One page is returned unchanged, without re-encoding. An empty list throws. A
                // null list throws NullReferenceException here.
                if (pages.Count < 2)
                {
                    if (pages.Count > 0)
                    {
                        return pages[0];
                    }
                    else
                    {
                        throw new ArgumentException("There are 0 pages to compile together");
                    }
                }


                MemoryStream OutPutStream = new MemoryStream();
                System.Drawing.Bitmap firstBitmap = null;
                EncoderParameters multiplePageEncoder;
                foreach (ImageCodecInfo cd in ImageCodecInfo.GetImageEncoders())
                {
                    if (string.Compare(cd.MimeType, "image/tiff", true)==0)
                    {
                        multiplePageEncoder = new EncoderParameters(2);
                        multiplePageEncoder.Param[1] = new EncoderParameter(new Encoder(Encoder.Compression.Guid), System.Convert.ToInt64(EncoderValue.CompressionCCITT4));

                        // i is 1-based. The first page starts the multi-frame file with the
                        // MultiFrame flag, each later page is appended with FrameDimensionPage,
                        // and after the last page a Flush closes the file. The output is produced
                        // only on that last step.
                        for (int i = 1; i <= pages.Count; i++)
                        {
                            System.Drawing.Bitmap currentFrame = new System.Drawing.Bitmap(pages[i-1].AsMemoryStream());
                            if (i == 1)
                            {
                                // The first bitmap must stay alive until the flush, because
                                // SaveAdd writes through it into OutPutStream.
                                firstBitmap = currentFrame;
                                multiplePageEncoder.Param[0] = new EncoderParameter(Encoder.SaveFlag, System.Convert.ToInt64(EncoderValue.MultiFrame));
                                firstBitmap.Save(OutPutStream, cd, multiplePageEncoder);
                            }
                            else
                            {
                                multiplePageEncoder.Param[0] = new EncoderParameter(Encoder.SaveFlag, System.Convert.ToInt64(EncoderValue.FrameDimensionPage));
                                firstBitmap.SaveAdd(currentFrame, multiplePageEncoder);
                                if (i == pages.Count)
                                {
                                    multiplePageEncoder.Param[0] = new EncoderParameter(Encoder.SaveFlag, System.Convert.ToInt64(EncoderValue.Flush));
                                    firstBitmap.SaveAdd(multiplePageEncoder);
                                    multiplePageEncoder.Dispose();
                                    firstBitmap.Dispose();
                                    currentFrame.Dispose();
                                    output = OutPutStream.AsByteArray();
                                }
                            }
                           
                        }
                        break;
                    }
                }
            }
            catch (Exception exMultiPage)
            {
                throw exMultiPage;
            }

            return output;

        }

        public static byte[] FromSinglePagesToMultiPage(List<string> filepaths)
        {
            byte[] output = null;
            try
            {
                // With a null list, both null-conditional comparisons are false, so the code
                // throws the ArgumentException instead of NullReferenceException.
                if (filepaths?.Count < 2)
                {
                    if (filepaths?.Count > 0)
                    {
                        // A single file is returned as raw bytes, whatever its format or
                        // compression.
                        return System.IO.File.ReadAllBytes(filepaths[0]);
                    }
                    else
                    {
                        throw new ArgumentException("There are 0 pages to compile together");
                    }
                }


                MemoryStream OutPutStream = new MemoryStream();
                System.Drawing.Bitmap firstBitmap = null;
                EncoderParameters multiplePageEncoder;
                foreach (ImageCodecInfo cd in ImageCodecInfo.GetImageEncoders())
                {
                    if (string.Compare(cd.MimeType, "image/tiff", true)==0)
                    {
                        multiplePageEncoder = new EncoderParameters(2);
                        multiplePageEncoder.Param[1] = new EncoderParameter(new Encoder(Encoder.Compression.Guid), System.Convert.ToInt64(EncoderValue.CompressionCCITT4));

                        for (int i = 1; i <= filepaths.Count; i++)
                        {
                            // Frames are loaded from the file paths. The first frame stays open
                            // until the flush, and each later frame is disposed once added.
                            System.Drawing.Bitmap currentFrame = new System.Drawing.Bitmap(filepaths[i-1]);
                            try
                            {
                                if (i == 1)
                                {
                                    firstBitmap = currentFrame;
                                    multiplePageEncoder.Param[0] = new EncoderParameter(Encoder.SaveFlag, System.Convert.ToInt64(EncoderValue.MultiFrame));
                                    firstBitmap.Save(OutPutStream, cd, multiplePageEncoder);
                                }
                                else
                                {
                                    multiplePageEncoder.Param[0] = new EncoderParameter(Encoder.SaveFlag, System.Convert.ToInt64(EncoderValue.FrameDimensionPage));
                                    firstBitmap.SaveAdd(currentFrame, multiplePageEncoder);
                                    if (i == filepaths.Count)
                                    {
                                        multiplePageEncoder.Param[0] = new EncoderParameter(Encoder.SaveFlag, System.Convert.ToInt64(EncoderValue.Flush));
                                        firstBitmap.SaveAdd(multiplePageEncoder);
                                        multiplePageEncoder.Dispose();
                                        firstBitmap.Dispose();
                                        output = OutPutStream.AsByteArray();
                                    }
                                }
                            }
                            catch
                            {
                                firstBitmap?.Dispose();
                                throw;
                            }
                            finally
                            {
                                if (currentFrame != firstBitmap)
                                {
                                    currentFrame.Dispose();
                                }
                            }
                           
                        }
                        break;
                    }
                }  
            }
            catch (Exception exMultiPage)
            {
                throw exMultiPage;
            }

            return output;

        }


        internal unsafe static byte* GetBytePtrFromBitmap(BitmapData pBMPData)
        {

             // With a negative stride, Scan0 points at the last row in memory. Offsetting by
             // stride * (height - 1) gives the lowest address, so indexing forward with
             // Math.Abs(stride) walks the rows top to bottom.
             IntPtr ptr = pBMPData.Scan0;
            byte* pt;

            if (pBMPData.Stride > 0)
                pt = (byte*)ptr.ToPointer();
            else
                //
                // If the stride is negative iterate over the rows from
                // the bottom up.
                //
                pt = (byte*)ptr.ToPointer() + (pBMPData.Stride * (pBMPData.Height - 1));

            return pt;
        }

        ///
        /// Converts a Bitmap object from 32bppArgb to 1bppIndexed,
        /// preserving the embedded resolution.
        ///
        public unsafe static Bitmap Convert32bppTo1bpp(Bitmap srcBmp)
        {
            int width = srcBmp.Width;
            int height = srcBmp.Height;

            // Destination 1bpp bitmap that will have indexed
            // pixel format.
            Bitmap bmp = new Bitmap(width, height, PixelFormat.Format1bppIndexed);
            // Keeps the DPI so that inch-based cropping and fax output keep their physical size.
            bmp.SetResolution(srcBmp.HorizontalResolution, srcBmp.VerticalResolution);

            // A rectangle the size of this Bitmap object.
            Rectangle l_rectImage = new Rectangle(0, 0, width, height);

            // Lock the source for reading and the destination for
            // writing.  This gives us a pointer to a block of memory
            // that contains a binary representation of the colors.
            BitmapData bmpDataSrc = srcBmp.LockBits(l_rectImage,
                ImageLockMode.ReadOnly,
                PixelFormat.Format32bppArgb);

            BitmapData bmpDataDest = bmp.LockBits(l_rectImage,
                ImageLockMode.WriteOnly,
                PixelFormat.Format1bppIndexed);

            // Get the addresses of the first line.
            IntPtr pSrc = bmpDataSrc.Scan0;
            IntPtr pDest = bmpDataDest.Scan0;


            //
            // Dest indexed pixels:
            //      0 for black
            //      1 for white.
            //
            // The * 4 is because there are 4 bytes (the A,
            // R, G, and B values) in every pixel.
            //
            // The bmpData.Stride tells the width of a block
            // of scanned memory, inclusive of junk at the end
            // of the line to round the number of bytes read
            // up to a muliple of 4.  Use Math.Abs(), because the
            // stride is negative if the image is "bottom-up" in
            // memory.
            //

            uint y, x;
            byte* p, toReturn;
            if (bmpDataDest.Stride > 0)
            {
                p = (byte*)pSrc.ToPointer();
                toReturn = (byte*)pDest.ToPointer();
            }

            else
            {
                // This bottom-up adjustment is chosen from the destination stride but is applied
                // to both buffers.
                p = (byte*)pSrc.ToPointer() + ((bmpDataSrc.Stride) * (height - 1));
                toReturn = (byte*)pDest.ToPointer() + ((bmpDataDest.Stride) * (height - 1));
            }

            byte* pbPixelBitData, pbPixelColor;
            byte bPixelBitPosition;
            // Row offsets use the absolute stride, because the start pointers were already moved
            // to the lowest row address.
            uint SrcStride = (uint)Math.Abs(bmpDataSrc.Stride);
            uint DesStride = (uint)Math.Abs(bmpDataDest.Stride);

            //
            // Repeat for every line in the image...
            //
            for (y = 0; y < height; y++)
            {

                for (x = 0; x < width; x++)
                {
                    //
                    // We only care about the G byte.  Our
                    // color breakpoint is ~0x7F.
                    // Pixels greater than or equal
                    // to it get treated as
                    // white, while pixels less than that
                    // value will be considered black in
                    // the 1bpp image.
                    //

                    // Green value in the source. It's the second byte of 4 bytes, meaning '+1'
                    pbPixelColor = p + (y * SrcStride) + (x * 4) + 1;

                    // The destination byte holding this pixel, 8 pixels per byte.
                    pbPixelBitData = toReturn + (y * DesStride) + (x / 8);

                    // Which bit of the 8 bits.
                    bPixelBitPosition = (byte)(0x80 >> (int)(x % 8));

                    // The threshold is on green only. 0x7F and above becomes white (bit set) and
                    // anything lower becomes black (bit cleared), so every destination bit is
                    // written explicitly.
                    if (*pbPixelColor >= 0x7F)
                    {
                        // White: set the bit.
                        *pbPixelBitData |= bPixelBitPosition;
                    }
                    else
                    {
                        // Black: clear the bit.
                        *pbPixelBitData &= (byte)(~bPixelBitPosition);

                    }
                }
            }

            srcBmp.UnlockBits(bmpDataSrc);
            bmp.UnlockBits(bmpDataDest);

            return bmp;
        }


        public static int GetBlackPixelCount(Bitmap p1BitBitmap, Rectangle Rect)
        {
            bool pbReturnTrueIfAnyPixelIsBlack = false;

            return GetBlackPixelCount(p1BitBitmap, Rect, pbReturnTrueIfAnyPixelIsBlack);
        }

        ///
        /// Counts the number of black pixels in the bitmap.
        /// Returns -1 as soon as a black pixel is found when
        /// pbReturnTrueIfAnyPixelIsBlack is set.
        ///
        public unsafe static int GetBlackPixelCount
            (Bitmap p1BitBitmap, Rectangle Rect, bool pbReturnTrueIfAnyPixelIsBlack)
        {
            if ((p1BitBitmap.PixelFormat != PixelFormat.Format1bppIndexed) &&
                (p1BitBitmap.PixelFormat != PixelFormat.Format32bppArgb))
            {
                throw new Exception("Source Bitmap not Format1bppIndexed or 32bppArgb.");
            }
            // A 32bpp input is converted first. The rectangle then locks the converted copy, and
            // that copy is not disposed here.
            if (p1BitBitmap.PixelFormat == PixelFormat.Format32bppArgb)
            {
                p1BitBitmap = Convert32bppTo1bpp(p1BitBitmap);

            }

            bool lbLocked = false;

            BitmapData lBmpData = p1BitBitmap.LockBits(
                Rect, ImageLockMode.ReadOnly, PixelFormat.Format1bppIndexed);
            lbLocked = true;

            try
            {
                int liX = 0;
                int liBlackPixelCount = 0;

                //
                // Last bit index of each line.
                //
                int lFinalBytes_By8pxs = 0;
                int lBitMask;

                //
                // The width of a scanned line in bits.
                // The scan window is larger than the
                // bitmap width on word boundries.
                //
                int liScanWidth = Math.Abs(lBmpData.Stride) * 8;
                byte* pbLine = GetBytePtrFromBitmap(lBmpData);

                //
                // Iterate one line at a time.
                //
                for (int liY = 0; liY < lBmpData.Height; liY++)
                {
                    Console.WriteLine("");
                    //
                    // Calculate beginning of the line
                    //
                    int liLineStart = liY * liScanWidth;

                    // Index of the last real pixel bit in this line; the padding bits after it are
                    // never read.
                    lFinalBytes_By8pxs = liLineStart + lBmpData.Width - 1;

                    for (int lb1bpxI = liLineStart; lb1bpxI <= lFinalBytes_By8pxs; lb1bpxI++)
                    {
                        liX = lb1bpxI / 8;
                        lBitMask = 0x01 << (7 - (lb1bpxI % 8));

                        //
                        // If black, we need to increment.
                        //
                        if ((pbLine[liX] & lBitMask) == 0)
                        {
                            liBlackPixelCount++;

                            // Early exit: -1 means "at least one black pixel", not a count. The
                            // finally block still unlocks the bitmap.
                            if (pbReturnTrueIfAnyPixelIsBlack)
                            {
                                return -1;
                            }
                        }
                    }
                }

                return liBlackPixelCount;
            }
            catch (Exception exc)
            {
                // Wraps any failure with its full text as the message.
                throw new ApplicationException(exc.ToString(), exc);
            }
            finally
            {
                if (lbLocked)
                {
                    try
                    {
                        p1BitBitmap.UnlockBits(lBmpData);
                    }
                    catch (Exception exc)
                    {
                        throw new ApplicationException(exc.ToString(), exc);
                    }
                }
            }
        }

        public unsafe static Bitmap Convert24BitTo1Bit(Bitmap p24BitBitmap)
        {
            if (p24BitBitmap.PixelFormat != PixelFormat.Format24bppRgb)
            {
                throw new Exception("Bitmap not Format24bppRgb.");
            }

            try
            {                
                Bitmap bmpUpdated = new Bitmap(p24BitBitmap.Width, p24BitBitmap.Height, PixelFormat.Format1bppIndexed);

                BitmapData bmNew32Bpp = bmpUpdated.LockBits(new Rectangle(0, 0, bmpUpdated.Width, bmpUpdated.Height), ImageLockMode.ReadWrite, PixelFormat.Format1bppIndexed);

                BitmapData bmSource = p24BitBitmap.LockBits(new Rectangle(0, 0, bmpUpdated.Width, bmpUpdated.Height), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb);

                byte* ptrBuffidxBPPNew32 = GetBytePtrFromBitmap(bmNew32Bpp);

                //Get the Stride(Line allocation)
                int Stride1BPPNew32 = Math.Abs(bmNew32Bpp.Stride);


                byte* ptrBuffidxSource = GetBytePtrFromBitmap(bmSource);
                int StrideBPPSource = Math.Abs(bmSource.Stride);

                int X1BPP = 0;
                int Y1BPP = 0;

                int X24BPP = 0;
                int Y24BPP = 0;

                int intPixelsPerRow = p24BitBitmap.Width;
                int intRows = p24BitBitmap.Height;

                byte* pbPixelColor;


                for (Y1BPP = 0; Y1BPP < intRows; Y1BPP++)
                {

                    // Both buffers are indexed with absolute strides from the pointers returned by
                    // GetBytePtrFromBitmap.
                    int Row1BPP = Y1BPP * Stride1BPPNew32;

                    Y24BPP = Y1BPP * StrideBPPSource;

                    for (X1BPP = 0; X1BPP < intPixelsPerRow; X1BPP++)
                    {

                        X24BPP = Y24BPP + (X1BPP * 3); 

                        // Only the first byte of the pixel is checked.
                        if (ptrBuffidxSource[X24BPP] > 50)
                        {
                            pbPixelColor = ptrBuffidxBPPNew32 + (Row1BPP + (X1BPP >> 3));

                            // Set the pixel's bit to white.
                            *pbPixelColor = ((byte)(*pbPixelColor | ((byte)(0x80 >> (X1BPP & 0x7)))));
                            // X1BPP & 0x7 => pixel position within the byte
                            // 0x80 >> position => the mask of that bit
                        }
                    }   
                }
                p24BitBitmap.UnlockBits(bmSource);
                bmpUpdated.UnlockBits(bmNew32Bpp);

                return bmpUpdated;
            }
            catch
            {
                throw;
            }
        }
       

        ///
        /// Creates a resized version of the oldFrame into newFrame.
        ///
        /// The frame data is shrunk.  Right now, only 1bpp to 1bpp shrinking is supported.
        ///
        /// The old frame.
        /// The new frame.
        /// Zero-index base X position of the old image to perform the shrinking against.
        /// Zero-index base Y position of the old image to perform the shrinking against.
        /// The old width.
        /// The old height.
        public unsafe static void Shrink1bppBmp
            (Bitmap oldFrame, Bitmap newFrame, int oldX, int oldY, int oldWidth, int oldHeight)
        {
            //
            // We treat these as bit streams, so we need to lock them in memory.
            //
            BitmapData oldData = oldFrame.LockBits
                (new Rectangle(0, 0, oldFrame.Width, oldFrame.Height), ImageLockMode.ReadOnly,
                oldFrame.PixelFormat);

            // The destination is written through Scan0, so it is locked ReadWrite.
            BitmapData newData = newFrame.LockBits
                (new Rectangle(0, 0, newFrame.Width, newFrame.Height), ImageLockMode.ReadWrite,
                newFrame.PixelFormat);

            //
            // Initialize variables for 1bpp conversion.
            //
            int upPixelBitsPosition = 0;
            int pixelByteArrayPosition = 0;
            int pixelShiftPosition = 0;

            // Only 1bpp sources are handled. Any other format throws, after both bitmaps have
            // already been locked.
            if (oldFrame.PixelFormat == PixelFormat.Format1bppIndexed)
            {
                upPixelBitsPosition = oldX / 8; //old Byte Index.(Old Pixel Position to Allocation Byte.
                pixelShiftPosition = 7 - (oldX & 0x7);// Bit index.
            }
            else
            {
                throw new ApplicationException("Input Bitmap must be 1bpp");
            }

            // Moves to the starting source row. A negative stride would move backwards, matching
            // bottom-up layouts.
            upPixelBitsPosition += oldY * oldData.Stride;

            int nBytePosition = 0;

            // Get new and old coefficients.
            int[] HorCoeffs = CreateCoefficients(oldWidth, newFrame.Width);
            // The source window (oldWidth x oldHeight) must be at least as large as the new frame.
            // The coefficients assume shrinking: each source pixel feeds at most two destination
            // pixels per axis.
            int[] VerCoeffs = CreateCoefficients(oldHeight, newFrame.Height);
            byte nCurByte = 0;
            byte nSourceByte = 0;
            int nShift = pixelShiftPosition;
            nSourceByte = (((byte*)oldData.Scan0)[upPixelBitsPosition]);

            int nSourcePixelSize = 4;

            //
            // I always shrink down to 1bpp anyway.
            //
            nSourcePixelSize = 1;

            // Work out some offsets for POINT.
            int nLine1 = nSourcePixelSize * newFrame.Width * 4;
            int nLine2 = nSourcePixelSize * newFrame.Width;

            //
            // This will always fill a special array, whether it
            // is destination array or not.
            //
            uint[] dest = new uint[nSourcePixelSize * 2 * newFrame.Width];

            // Set up indices to POINT arrays.
            int nLine1I = 0;
            uint nPixelWeight;

            //
            // These limits are for multiple pixel element.
            //
            int nLineI = 0;

            // Y advances only when a vertical coefficient closes a destination row. Each pass
            // reads one source row and accumulates its weighted bits into dest.
            for (int Y = 0; Y < newFrame.Height; ) //Stride * H
            {
                int nOldX = upPixelBitsPosition;
                upPixelBitsPosition += oldData.Stride;
                nSourceByte = (((byte*)oldData.Scan0)[nOldX++]);
                nShift = 1 << pixelShiftPosition;
                int nLine1I_Line = nLine1I;
                int nLine2_Line = nLine2;
                int nHCoeffI_Line = 0;
                // A nonzero second vertical coefficient means this source row also contributes to
                // the next destination row (positive), or that it completes the current one (-1).
                int vercoef = VerCoeffs[nLineI + 1];

                bool b = vercoef > 0;
                for (int X = 0; X < newFrame.Width; ) //New Width
                {
                    int verticalIndex = VerCoeffs[nLineI];
                    int horizontalIndex = HorCoeffs[nHCoeffI_Line];
                    nPixelWeight = (uint)(horizontalIndex * verticalIndex);
                    // Each row starts at the mask of bit pixelShiftPosition (7 - (oldX & 7)). Once
                    // the mask reaches zero, the next source byte is loaded and the mask resets to
                    // 0x80, MSB first.
                    if (nShift == 0)
                    {
                        nSourceByte = (((byte*)oldData.Scan0)[nOldX++]);
                        nShift = 0x80;
                    }

                    //
                    // Since we are treating this as bits,
                    // I need to treat it as such.
                    //
                    // PixelColor = if 0 then convert to Byte # 0 or 255.
                    //
                    if ((nSourceByte & nShift) > 0)
                    {
                        nCurByte = 0xFF;
                    }
                    else
                    {
                        nCurByte = 0;
                    }

                    nShift = (byte)((nShift >> 1));

                    // Each source bit counts as 0 or 255, scaled by its horizontal times vertical
                    // fixed-point weight. Only whether the sum is nonzero matters later, so any
                    // set bit in the area makes the destination pixel white.
                    dest[nLine1I_Line] += nPixelWeight * nCurByte;

                    //
                    // See how many horizontal bits this stride is going to go.
                    // If greater than zero, we need to iterate.
                    //
                    int nFactor = (HorCoeffs[nHCoeffI_Line + 1]);
                    bool bHorizPixelRemaining = nFactor > 0;

                    //
                    // Should we venture into reading in the next byte?
                    //
                    if (bHorizPixelRemaining)
                    {
                        nPixelWeight = (uint)(nFactor * verticalIndex);
                        dest[nLine1I_Line + 1] += nPixelWeight * nCurByte;
                    }

                    //
                    // Should we go vertical?
                    //
                    if (vercoef > 0)
                    {
                        nPixelWeight = (uint)(horizontalIndex * vercoef);
                        dest[nLine2_Line] += nPixelWeight * nCurByte;

                        //
                        // These critical calculations are for the vertical component
                        // of the horizontal checks.
                        //
                        if (bHorizPixelRemaining)
                        {
                            nPixelWeight = (uint)(nFactor * vercoef);
                            dest[nLine2_Line + 1] += nPixelWeight * nCurByte;
                        }
                    }

                    // X moves to the next destination column only after the source pixel that
                    // closes it. Otherwise further source pixels keep adding into the same dest
                    // slot.
                    if (nFactor != 0)
                    {
                        X++;
                        nLine1I_Line += nSourcePixelSize;
                        nLine2_Line += nSourcePixelSize;
                    }

                    //
                    // Horizontal components counter.  Go 2 units.
                    //
                    nHCoeffI_Line += 2;
                }
                // A destination row is complete. Its accumulated values are packed 8 pixels per
                // byte, MSB first, into the new bitmap at nBytePosition.
                if (vercoef != 0)
                {
                    nLine1I_Line = nLine1I;
                    pixelByteArrayPosition = nBytePosition;
                    int nLine = nLine1I_Line + nSourcePixelSize * newFrame.Width;
                    byte nWorkShift = 0x80;
                    byte workingBitArray = 0;
                    for (; nLine1I_Line < nLine; nLine1I_Line++)
                    {
                        if (dest[nLine1I_Line] != 0)
                        {
                            workingBitArray |= nWorkShift;
                        }

                        nWorkShift = (byte)(nWorkShift >> 1);

                        // Save to new 1bpp destination bitstream.
                        if (nWorkShift == 0)
                        {
                            nWorkShift = 0x80;
                            ((byte*)newData.Scan0)[pixelByteArrayPosition++] = workingBitArray;
                            workingBitArray = 0;
                        }
                    }

                    //
                    // Finished with an area that doesn't saturate the byte.
                    // 
                    if (nWorkShift != 0x80)
                    {
                        ((byte*)newData.Scan0)[pixelByteArrayPosition] = workingBitArray;
                    }


                    // Swaps the two halves of dest, so the spill row that was accumulated for the
                    // next destination row becomes the current row.
                    nLine1I_Line = nLine2;
                    nLine2 = nLine1I;
                    nLine1I = nLine1I_Line;


                    //
                    // Clean up old source line.
                    //
                    nLine1I_Line = nLine2;
                    // Clears the half that was just emitted so it can accumulate the row after
                    // next. nLine1 / 4 equals newFrame.Width here.
                    nLine2_Line = nLine1I_Line + ((nLine1 / 4));

                    while (nLine1I_Line < nLine2_Line)
                    {
                        dest[nLine1I_Line++] = 0;
                    }
                    Y++;
                    nBytePosition += newData.Stride;
                }


                nLineI += 2;
            }

            oldFrame.UnlockBits(oldData);
            newFrame.UnlockBits(newData);


        }

        /// <summary>
        /// Precondition: length must be nonzero, or the division throws. The result always has 2 *
        /// length entries, one pair for each source pixel.
        /// </summary>
        private static int[] CreateCoefficients(int length, int newLength)
        {
            int iPos = 0;
            int[] coeffs = new int[2 * length];
            // Scale factor in 12-bit fixed point: newLength/length times 4096. For example,
            // shrinking 200 to 100 gives (100 << 12) / 200 = 2048, half weight per source pixel.
            int iDelta = (newLength << 12) / length;
            int nn = length;

            // Builds two entries per source pixel. The first is its weight in the current
            // destination pixel, and the second is the weight that spills into the next one. A
            // second entry of -1 or 0 means the destination pixel is not finished yet.
            for (int n = 0; n < coeffs.Length; n += 2)
            {
                int nDest = iPos + newLength;

                // The source pixel straddles a destination boundary, so its weight is split
                // between the current and the next destination pixel in proportion to the overlap.
                if (nDest > length)
                {
                    coeffs[n] = ((length - iPos) << 12) / nn;
                    coeffs[n + 1] = ((nDest - length) << 12) / nn;
                    nDest -= length;
                }
                else
                {
                    coeffs[n] = iDelta;
                    if (nDest == length)
                    {
                        // This source pixel exactly completes a destination pixel. A nonzero
                        // second entry is what makes Shrink1bppBmp advance to the next destination
                        // column or row.
                        coeffs[n + 1] = -1;
                        nDest = 0;
                    }
                }

                iPos = nDest;
            }

            return coeffs;
        }

        //
        // Re-save the TIF file with CCITT Group 4 compression in the temp folder,
        // then inform the caller which file to use.
        //
        public static string CheckCompression(string filename, ref bool isSource, DateTime currDate)
        {
            ImageCodecInfo codec = null;            

            EncoderParameter compression=null;            
            EncoderParameters compressionParams=null;

            string fileName1 = filename;
            string fileName2 = string.Empty;
            System.Drawing.Bitmap image = null;
            try
            {
                image = new System.Drawing.Bitmap(filename);
                string sTifFilePath = System.IO.Path.GetTempPath();

                // The temp file name starts with the short time string, with ':' changed to '_',
                // and ends with a unique suffix, so each call writes to its own file.
                fileName2 = sTifFilePath + "\\" + currDate.ToShortTimeString().Replace(":", "_") + "_" + Guid.NewGuid().ToString("N") + ".tif";
                if (!System.IO.Directory.Exists(sTifFilePath))
                {
                    System.IO.Directory.CreateDirectory(sTifFilePath);
                }
                
                codec = FENRIZA.Utilities.Misc.Tiff.GetEncoderInfo("image/tiff");

                Encoder enc = System.Drawing.Imaging.Encoder.Compression;

                compressionParams = new EncoderParameters(1);
                compression = new EncoderParameter(enc, System.Convert.ToInt64(EncoderValue.CompressionCCITT4));
                compressionParams.Param[0] = compression;

                // Re-encodes with CCITT G4.
                image.Save(fileName2, codec, compressionParams);

                    
            }
            catch (Exception)
            {
                isSource = true;
                fileName1 = filename;
                fileName2 = string.Empty;
            }
            finally
            {
                if (image != null)
                    image.Dispose();
                // The temp file is used only when this call saved it and it exists.
                if (System.IO.File.Exists(fileName2))
                {
                    isSource = false;
                    fileName1 = fileName2;
                }
                else
                {
                    isSource = true;
                    fileName1 = filename;
                }
            }

            return fileName1;

        }


        /// <summary>
        /// MIME comparison here is case-sensitive, unlike the loops in FromBitmap.
        /// </summary>
        private static System.Drawing.Imaging.ImageCodecInfo GetEncoderInfo(string mimeType)
        {

            int j;
            System.Drawing.Imaging.ImageCodecInfo[] encoders;
            encoders = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders();

            for (j = 0; j < encoders.Length; ++j)
            {
                if ((encoders[j].MimeType == mimeType))
                {
                    return encoders[j];
                }
            }

            return null;
        }

    }
}
