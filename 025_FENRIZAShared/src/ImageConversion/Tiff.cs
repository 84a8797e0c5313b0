/*
 * Resizes, watermarks, crops, splits and merges raster images, mostly TIFF, using System.Drawing
 * (GDI+) and, for splitting and the black-and-white check, WPF's TIFF codec. Several public
 * methods first test MonoTiff.Active and, when it is set, hand the whole job to MonoTiff.
 * Multi-page reading goes through frame selection on one Bitmap (GetFrameCount, then
 * SelectActiveFrame per page). Multi-page writing follows a fixed save sequence: a MultiFrame save
 * of the first page, SaveAdd for each later page, then a Flush. CropTopOfTIF and ToSinglePages
 * produce their output through FromBitmap, and the watermark path runs the private GrayScale
 * helper on a copy of its input.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Windows.Media.Imaging;
using FENRIZA.Shared;
using FENRIZA.Shared.ImageManipulation;
using badPixelFormat = System.Drawing.Imaging.PixelFormat;
using goodPixelFormat = System.Windows.Media.PixelFormats;

namespace FENRIZA.Shared.ImageConversion
{
    /// <summary>
    /// A class for creating/manipulating Tiff images
    /// </summary>
    public class Tiff
    {
		//Static class
		private Tiff() { }

        //Returns the given byte[] resized to the correct width, maintaining aspect ratio
        public static byte[] ResizeImage(byte[] image, int width)
        {
            // Null input gives null rather than an exception; bytes that are not a readable image
            // fail inside Image.FromStream instead.
            if (image == null)
                return null;

            // GDI+ may read from the source stream lazily, so memoryStream has to stay open for as
            // long as sourceImage is used, which the nested usings ensure.
            using (MemoryStream memoryStream = new MemoryStream(image))
            using (Image sourceImage = Image.FromStream(memoryStream))
            {
                // The target width fixes the scale for both sides, e.g. 800x600 asked for width
                // 400 gives a scale of 0.5 and a 400x300 result.
                Size newSize = ResizeKeepAspect(sourceImage.Size, width);

                // The default Bitmap constructor gives a 32bpp ARGB canvas, so Graphics.FromImage
                // works whatever pixel format the source had.
                using (Bitmap dest = new Bitmap(newSize.Width, newSize.Height))
                {
                    using (Graphics graphics = Graphics.FromImage(dest))
                    {
                        graphics.InterpolationMode = InterpolationMode.HighQualityBicubic;
                        graphics.SmoothingMode = SmoothingMode.HighQuality;
                        graphics.PixelOffsetMode = PixelOffsetMode.HighQuality;
                        graphics.CompositingQuality = CompositingQuality.HighQuality;

                        graphics.DrawImage(sourceImage, 0, 0, newSize.Width, newSize.Height);
                    }

                    ImageCodecInfo[] info = ImageCodecInfo.GetImageEncoders();
                    EncoderParameters encoderParameters = new EncoderParameters(1);
                    encoderParameters.Param[0] = new EncoderParameter(Encoder.Quality, 100L);

                    using (MemoryStream stream = new MemoryStream())
                    {
                        // The result is PNG-encoded bytes, whatever format the input was in.
                        dest.Save(stream, ImageFormat.Png);

                        return stream.ToArray();
                    }
                }
            }
        }

        /// <summary>
        /// Redraws the image onto itself through a ColorMatrix, so every output R, G and B becomes
        /// 0.3R + 0.59G + 0.11B of the source pixel while alpha is kept; e.g. pure red (255,0,0)
        /// becomes about (76,76,76). Graphics.FromImage rejects indexed pixel formats, which is why
        /// the caller passes a 32bpp copy.
        /// </summary>
        private static void GrayScale(System.Drawing.Image bmp)
        {
            using (Graphics g = Graphics.FromImage(bmp))
            {
                //create the grayscale ColorMatrix
                float[][] matrix = 
                {
                   new float[] {.3f, .3f, .3f, 0, 0},
                   new float[] {.59f, .59f, .59f, 0, 0},
                   new float[] {.11f, .11f, .11f, 0, 0},
                   new float[] {0, 0, 0, 1, 0},
                   new float[] {0, 0, 0, 0, 1}
                };

                ImageAttributes attributes = new ImageAttributes();
                attributes.SetColorMatrix(new ColorMatrix(matrix));

                //Draw grayscale image
                Rectangle rect = new Rectangle(0, 0, bmp.Width, bmp.Height);
                // The same image is both source and target, so the conversion happens in place on
                // bmp.
                g.DrawImage(bmp, rect, 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel, attributes);
            }
        }

        /// <summary>
        /// Builds a new bitmap: the input (grayscaled unless useasis) on white, optionally with a
        /// black date line below it and a translucent gray date line laid over its top. The
        /// returned Bitmap belongs to the caller, who must dispose it.
        /// </summary>
        public static Bitmap AddWaterMarkToSignature(System.Drawing.Image bmpImageToConvert, bool addSignDate, string casenumber, bool useasis = false)
        {
            int newHeight;
            int newWidth;

            newHeight = bmpImageToConvert.Height;
            newWidth = bmpImageToConvert.Width;

            // The stamp text uses the local current time and the current culture's short date and
            // time formats, followed by casenumber.
            string dt = "e-Signed " + DateTime.Now.ToShortDateString() + " " + DateTime.Now.ToShortTimeString() + " " + casenumber;
            // The size is 4% of the image width in points, e.g. width 500 gives 20;
            // Convert.ToInt32 rounds, so images narrower than 13 pixels give size 0, and the Font
            // constructor throws even when addSignDate is false.
            Font font = new Font("Arial", Convert.ToInt32(newWidth * 0.04), System.Drawing.FontStyle.Regular);
            var originalHeight = newHeight;
            var originalWidth = newWidth;
            //Calculate Added Height
            if (addSignDate)
            {
                // This bitmap exists only to supply a Graphics for MeasureString; nothing is drawn
                // on it.
                using (var bmp = new Bitmap(newWidth, newHeight))
                {
                    using (var graphics = Graphics.FromImage(bmp))
                    {
                        var sizeOfAddedText = graphics.MeasureString(dt, font);
                        // The canvas grows by the rounded-up text height plus a 5-pixel gap,
                        // matching the y offset of originalHeight + 5 used when the text is drawn.
                        newHeight += (int)Math.Ceiling(sizeOfAddedText.Height) + 5;
                        // If the text is wider than the image, the canvas widens to fit it; the
                        // image itself stays at its original width.
                        if ((int)Math.Ceiling(sizeOfAddedText.Width) > newWidth)
                        {
                            newWidth = (int)Math.Ceiling(sizeOfAddedText.Width);
                        }
                    }
                }
            }

            //Add white space
            using (var bmOld = new Bitmap(bmpImageToConvert.Width, bmpImageToConvert.Height))
            {
                // Copying into a fresh 32bpp bitmap leaves the caller's image untouched and gives
                // GrayScale a format it can draw on.
                using (Graphics g = Graphics.FromImage(bmOld))
                {
                    g.DrawImage(bmpImageToConvert, 0, 0);
                }
                using (Bitmap bmp = new Bitmap(newWidth, newHeight))
                {
                    if (!useasis)
                    {
                        // The copy is grayscaled before it is composited, so both later draws use
                        // the gray version.
                        GrayScale(bmOld);
                    }

                    using (Graphics graphics = Graphics.FromImage(bmp))
                    {
                        // The white fill covers whatever the original image does not, i.e. the
                        // added text band and any extra width.
                        graphics.Clear(Color.White);
                        graphics.InterpolationMode = InterpolationMode.HighQualityBicubic;
                        // The image is drawn at its original size in the top-left corner, leaving
                        // the added band below it free for the first stamp.
                        graphics.DrawImage(bmOld, 0, 0, originalWidth, originalHeight);

                        if (addSignDate)
                        {
                            graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit;
                            graphics.DrawString(dt, font, System.Drawing.Brushes.Black, 0, originalHeight + 5);
                        }
                    }

                    // finalbmp is sized from the first stage's dimensions before the second
                    // measurement below, so a later change to newHeight does not resize it.
                    var finalbmp = new Bitmap(newWidth, newHeight);
                    try
                    {
                        // The second stamp leaves out the "e-Signed" prefix and is drawn over the
                        // image rather than below it.
                        dt = DateTime.Now.ToShortDateString() + " " + DateTime.Now.ToShortTimeString() + " " + casenumber;
                        // This font is 5% of the possibly widened width, e.g. a canvas 600 wide
                        // gives 30 points.
                        font = new Font("Arial", Convert.ToInt32((newWidth * 0.05)));

                        if (addSignDate)
                        {
                            // Measuring with newWidth as the wrap width takes line breaks into
                            // account; only a wrapped text taller than the canvas raises
                            // newHeight, which then widens the source rectangle and layout box
                            // used below.
                            using (var graphics = Graphics.FromImage(bmOld))
                            {
                                //Calculate Added Height
                                var sizeOfAddedText = graphics.MeasureString(dt, font, newWidth);
                                var inputinches = Math.Ceiling(sizeOfAddedText.Height);
                                if (Math.Ceiling(sizeOfAddedText.Height) > newHeight)
                                {
                                    newHeight = (int)Math.Ceiling(sizeOfAddedText.Height);
                                }
                            }

                        }

                        using (var graphics = Graphics.FromImage(finalbmp))
                        {
                            // Copies the rectangle (0,0,newWidth,newHeight) of bmp onto finalbmp
                            // at its origin.
                            graphics.DrawImage(bmp, 0, 0, new Rectangle(0, 0, newWidth, newHeight), GraphicsUnit.Pixel);

                            if (addSignDate)
                            {
                                graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias;
                                // Gray at alpha 210 of 255 lets the signature show through; the
                                // text is centered, wraps inside newWidth and starts 5 pixels
                                // below the top.
                                graphics.DrawString(dt, font, new System.Drawing.SolidBrush(Color.FromArgb(210, Color.Gray)), new Rectangle(0, 5, newWidth, newHeight),
                                new StringFormat { Alignment = StringAlignment.Center });
                            }
                        }
                    }
                    catch
                    {
                        // On any failure the half-built bitmap is disposed so it is not leaked,
                        // then the original exception propagates.
                        finalbmp.Dispose();
                        throw;
                    }

                    return finalbmp;
                }
            }
        }


        /// <summary>
        /// Scales both sides by maxWidth / src.Width in decimal and rounds each with Math.Round's
        /// default banker's rounding, e.g. 1000x750 to 333 gives 333 by 249.75, so 333x250.
        /// </summary>
        private static Size ResizeKeepAspect(Size src, int maxWidth)
        {
            decimal scaleWidth = (decimal)maxWidth / src.Width;
            Int32 newWidth = (Int32)Math.Round(src.Width * scaleWidth);
            Int32 newHeight = (Int32)Math.Round(src.Height * scaleWidth);

            return new Size(newWidth, newHeight);
        }

        /// <summary>
        /// Takes a byte[] of a TIF (which potentially contains multiple pages) and parses it so
        /// each page is becomes a stand-alone TIF
        /// </summary>
        /// <param name="filepath"></param>
        /// <returns></returns>
        #region Tiff.GetSinglePagesFromFile
        public static List<byte[]> GetSinglePagesFromFile(string filepath, bool retainImageFormat)
        {
            //create the return object            
            List<byte[]> _childPages = null;
            //read the stream so we can pass a stream to the method
            using (FileStream fStream = new FileStream(filepath, FileMode.Open, FileAccess.Read))
            {
                // The file is closed only after the split returns, since every page has been
                // encoded into its own byte array by then.
                _childPages = Tiff.GetSinglePagesFromStream(fStream, retainImageFormat);
            }

            return _childPages;
        }
        #endregion

        #region Tiff.GetSinglePagesFromStream
        /// <summary>
        /// Splits a multipageTiff passed into a stream into byte[]s elements in a list
        /// </summary>
        /// <param name="stream">Steam containing a tiff file</param>
        /// <returns></returns>
        public static List<byte[]> GetSinglePagesFromStream(Stream stream, bool retainImageFormat)
        {
            // When MonoTiff.Active is set, MonoTiff handles the split and the WPF decoder is never
            // created.
            if (MonoTiff.Active) return MonoTiff.Split(stream, retainImageFormat);
            return WithWpf(); // WPF's codec in a method of its own: Mono, which has no WPF, never compiles it
            List<byte[]> WithWpf() {
            List<byte[]> images = new List<byte[]>();

            // PreservePixelFormat keeps each frame's own format so the BlackWhite test below sees
            // it; with BitmapCacheOption.Default the frames are decoded from the stream, so it
            // must stay open during the loop.
            var decoder = new TiffBitmapDecoder(stream, BitmapCreateOptions.PreservePixelFormat, BitmapCacheOption.Default);

            foreach (BitmapFrame frame in decoder.Frames)
            {
                var encoder = new TiffBitmapEncoder();
                // BlackWhite frames always get CCITT4; other frames get LZW only when
                // retainImageFormat is true, otherwise CCITT4 as well.
                encoder.Compression = (retainImageFormat && frame.Format != System.Windows.Media.PixelFormats.BlackWhite) ? TiffCompressOption.Lzw : TiffCompressOption.Ccitt4;
                //need to singly add the frame to the encoder or else it pulls all the frames
                encoder.Frames.Add(frame);

                using (var stream1 = new MemoryStream())
                {
                    encoder.Save(stream1);
                    // Each list entry is a complete single-frame TIFF, in source page order.
                    images.Add(stream1.ToArray());
                }
            }
            return images;
            }
        }
        #endregion

        #region IsTifStreamPixelFormatBlackAndWhite
        public static bool IsTifStreamPixelFormatBlackAndWhite(Stream stream)
        {
            if (MonoTiff.Active) return MonoTiff.IsBlackAndWhite(stream);
            return WithWpf(); // as above
            bool WithWpf() {
            var decoder = new System.Windows.Media.Imaging.TiffBitmapDecoder(stream, System.Windows.Media.Imaging.BitmapCreateOptions.PreservePixelFormat, System.Windows.Media.Imaging.BitmapCacheOption.Default);
            // Returns true only when every frame decodes as 1bpp BlackWhite; one frame in any
            // other format makes it false.
            return decoder.Frames.All(x => x.Format == System.Windows.Media.PixelFormats.BlackWhite);
            }
        }
        #endregion

        #region Tiff.PageCount
        /// <summary>
        /// Returns the number of pages in a MultiPageTiff
        /// </summary>
        /// <param name="filename"></param>
        /// <returns></returns>
        public static int PageCount(string filename)
        {
            int retval = 0;
            // Image.FromFile holds the file open until the image is disposed, so the using
            // releases it once the count is read.
            using (System.Drawing.Bitmap bmp = (Bitmap)Image.FromFile(filename))
            {
                // Counts the frames along the page dimension, i.e. the number of TIFF pages.
                retval = bmp.GetFrameCount(FrameDimension.Page);
            }
            return retval;
        }
        #endregion

        #region Tiff.FromBitmap
        /// <summary>
        /// Converts a Bitmap Image into a TIFF image.
        /// </summary>
        /// <param name="bitmap"></param>
        /// <returns></returns>
        public static byte[] FromBitmap(Bitmap bitmap)
        {
            // When MonoTiff.Active is set, the bitmap is encoded by MonoTiff instead of GDI+.
            if (MonoTiff.Active) return MonoTiff.Encode(new Image[] { bitmap }, false);
            byte[] retVal = null;

            // Installed encoders are searched for the TIFF one by case-insensitive MIME type; if
            // none matches, null is returned.
            ImageCodecInfo[] encoders = ImageCodecInfo.GetImageEncoders();
            foreach (ImageCodecInfo encoder in encoders)
            {
                if (String.Compare(encoder.MimeType, "image/tiff", true) == 0)
                {
                    var parms = new EncoderParameters(1);
                    // The value 4 is EncoderValue.CompressionCCITT4, a bilevel scheme, so the
                    // bitmap is expected to be 1bpp, as CropTopOfTIF's clone is.
                    parms.Param[0] = new EncoderParameter(Encoder.Compression, (long)4);
                    MemoryStream ms = new MemoryStream();
                    // Only the currently active frame is written, which is what lets ToSinglePages
                    // pick a page with SelectActiveFrame before calling here.
                    bitmap.Save(ms, encoder, parms);
                    parms.Dispose();
                    retVal = ms.AsByteArray();
                    break;
                }
            }
            return retVal;
        }
        #endregion

        #region Tiff.CopyTags
        /// <summary>
        /// Used to insert tag data passed in from the source file into the destination file
        /// </summary>
        /// <param name="source">source image to pull tag values from</param>
        /// <param name="destination">destination image to insert tag values into</param>
        private static void CopyTags(Bitmap source, Bitmap destination)
        {
            // The resolution is copied too, so the cropped page keeps its physical size in inches.
            destination.SetResolution(source.HorizontalResolution, source.VerticalResolution);
            //copy the tag values
            foreach (PropertyItem tag in source.PropertyItems)
            {
                //when cropping a bitmap, the tag values are not carried over, so we need to pass them over manually
                destination.SetPropertyItem(tag);
            }
        }
        #endregion

        #region Tiff.CropTopOfTIF
        /// <summary>
        /// Takes in an image byte[] and crops the image from the top inchesToCrop down
        /// </summary>
        /// <param name="bitmap">Image to crop</param>
        /// <param name="inchesToCrop">how many inches to crop off the top</param>
        public static byte[] CropTopOfTIF(ref byte[] bitmap, double inchesToCrop)
        {
            byte[] retimg;

            using (Bitmap orig = new Bitmap(ByteArray.AsMemoryStream(bitmap)))
            {
                // Inches become pixel rows through the vertical DPI, e.g. 0.5 inch at 200 DPI
                // crops 100 rows; the cast truncates, and a crop at least as tall as the image
                // leaves an empty or negative rectangle that Clone rejects.
                int inches_converted = (int)(inchesToCrop * orig.VerticalResolution);

                Rectangle clone_rectangle = new Rectangle(0, inches_converted, orig.Width, orig.Height - inches_converted);

                // The clone is always 1bpp indexed, matching the CCITT4 compression that
                // FromBitmap applies.
                using (Bitmap new_image = orig.Clone(clone_rectangle, badPixelFormat.Format1bppIndexed))
                {
                    // Clone does not bring the property items along, so they and the DPI are
                    // copied before encoding.
                    CopyTags(orig, new_image);
                    retimg = FromBitmap(new_image);
                }
            }
            return retimg;
        }
        #endregion

        #region Tiff.ToSinglePages
        /// <summary>
        /// Takes a byte array representing an image (potentially a multipage tiff) and converts it to a list of tiffs, one for each page.
        /// </summary>
        /// <param name="multiPageTif">The document to convert, contained in a byte array.</param>
        /// <returns>A list of multiple TIF byte arrays, one for each page.</returns>
        public static List<byte[]> ToSinglePages(byte[] multiPageTif)
        {
            List<byte[]> pages = new List<byte[]>();

            System.IO.MemoryStream multiPageStream = ByteArray.AsMemoryStream(multiPageTif);
            using (Bitmap multiPageImage = new Bitmap(multiPageStream))
            {
                // framenums is the last page index, so the inclusive loop visits every page, e.g.
                // 3 pages gives indexes 0 to 2.
                int framenums = multiPageImage.GetFrameCount(FrameDimension.Page) - 1;
                for (int i = 0; i <= framenums; i++)
                {
                    // Selecting the frame first matters because FromBitmap encodes only the active
                    // frame.
                    multiPageImage.SelectActiveFrame(FrameDimension.Page, i);

                    pages.Add(Tiff.FromBitmap(multiPageImage));
                }
            }
            return pages;
        }
        #endregion


        public static List<Image> GetSinglePages(string filePath)
        {
            List<Image> pages = new List<Image>();
            // A missing file yields an empty list rather than an exception.
            if (System.IO.File.Exists(filePath))
            {
                // Bitmap(filePath) keeps the file open until disposal; the per-page copies do not
                // depend on it, so they outlive the using and the caller must dispose them.
                using (Image multiPageImage = new Bitmap(filePath))
                {
                    int framenums = multiPageImage.GetFrameCount(FrameDimension.Page);
                    for (int i = 0; i < framenums; i++)
                    {
                        multiPageImage.SelectActiveFrame(FrameDimension.Page, i);
                        // The copy captures only the active frame and comes out as a 32bpp ARGB
                        // bitmap.
                        pages.Add(new Bitmap(multiPageImage));
                    }
                }
            }
            return pages;
        }

        #region ToSingleMultiPage
        /// <summary>
        /// Takes a list of byte arrays representing pages of documents and builds a multipage TIF from them.
        /// </summary>
        /// <returns>A byte array containing the multipage document</returns>
        public static byte[] FromSinglePagesToMultiPage(List<byte[]> pages)
        {
            byte[] retVal = null;

            // One page is returned as given, without re-encoding; an empty list throws, and a null
            // list fails at Count.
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

            MemoryStream toReturn = new MemoryStream();
            // When MonoTiff.Active is set, MonoTiff merges the pages instead of GDI+.
            if (MonoTiff.Active) return MonoTiff.Merge(pages);
            Bitmap firstPage = null;

            ImageCodecInfo[] encoders = ImageCodecInfo.GetImageEncoders();
            foreach (ImageCodecInfo encoder in encoders)
            {
                if (string.Compare(encoder.MimeType, "image/tiff", true) == 0)
                {
                    // Slot 1 holds the fixed CCITT4 compression; slot 0 is replaced at each step
                    // with the save flag that step needs.
                    EncoderParameters ep = new EncoderParameters(2);
                    ep.Param[1] = new EncoderParameter(Encoder.Compression, (long)EncoderValue.CompressionCCITT4);
                    // The loop is 1-based, so i == 1 marks the first page and i == pages.Count the
                    // last, while pages[i - 1] is the current one.
                    for (int i = 1; i <= pages.Count; i++)
                    {
                        Bitmap nextPage = new Bitmap(ByteArray.AsMemoryStream(pages[i - 1]));

                        if (i == 1)
                        {
                            firstPage = nextPage;
                            ep.Param[0] = new EncoderParameter(Encoder.SaveFlag, (long)EncoderValue.MultiFrame);
                            // The MultiFrame save starts the TIFF in toReturn; later pages are
                            // appended through this same firstPage object, so it must stay alive
                            // until the Flush.
                            firstPage.Save(toReturn, encoder, ep);
                        }
                        else
                        {
                            ep.Param[0] = new EncoderParameter(Encoder.SaveFlag, (long)EncoderValue.FrameDimensionPage);
                            // FrameDimensionPage appends nextPage as a new page after the ones
                            // already written.
                            firstPage.SaveAdd(nextPage, ep);
                            if (i == pages.Count)
                            {
                                // Flush finishes the file; only after it is the stream's content a
                                // complete TIFF.
                                ep.Param[0] = new EncoderParameter(Encoder.SaveFlag, (long)EncoderValue.Flush);
                                firstPage.SaveAdd(ep);
                                ep.Dispose();
                                firstPage.Dispose();
                                nextPage.Dispose();

                                // retVal is set only on the last page, so it stays null when no
                                // TIFF encoder is found.
                                retVal = toReturn.AsByteArray();
                            }
                        }
                    }
                    break;
                }
            }
            return retVal;
        }


        public static byte[] FromSinglePagesToMultiPage(List<string> filepaths)
        {
            byte[] retVal = null;

            try
            {


                // With a null list the lifted comparison is false, so this block is skipped and
                // the null reaches the code below.
                if (filepaths?.Count < 2)
                {
                    if (filepaths?.Count > 0)
                    {
                        // A single path returns that file's raw bytes, whatever its format.
                        return System.IO.File.ReadAllBytes(filepaths[0]);
                    }
                    else
                    {
                        throw new ArgumentException("There are 0 pages to compile together");
                    }
                }

                MemoryStream toReturn = new MemoryStream();
                // When MonoTiff.Active is set, MonoTiff merges the files instead of GDI+.
                if (MonoTiff.Active) return MonoTiff.MergeFiles(filepaths);
                Bitmap firstPage = null;

                ImageCodecInfo[] encoders = ImageCodecInfo.GetImageEncoders();
                foreach (ImageCodecInfo encoder in encoders)
                {
                    if (string.Compare(encoder.MimeType, "image/tiff", true) == 0)
                    {
                        EncoderParameters ep = new EncoderParameters(2);
                        ep.Param[1] = new EncoderParameter(Encoder.Compression, (long)EncoderValue.CompressionCCITT4);
                        for (int i = 1; i <= filepaths.Count; i++)
                        {
                            // Each path is opened as a Bitmap; a file that is missing or
                            // unreadable throws here.
                            Bitmap nextPage = new Bitmap(filepaths[i - 1]);
                            if (i == 1)
                            {
                                firstPage = nextPage;
                                ep.Param[0] = new EncoderParameter(Encoder.SaveFlag, (long)EncoderValue.MultiFrame);
                                // As in the byte-array overload, this first save opens the
                                // multi-frame TIFF that later pages are added to.
                                firstPage.Save(toReturn, encoder, ep);
                            }
                            else
                            {
                                ep.Param[0] = new EncoderParameter(Encoder.SaveFlag, (long)EncoderValue.FrameDimensionPage);
                                firstPage.SaveAdd(nextPage, ep);
                                if (i == filepaths.Count)
                                {
                                    ep.Param[0] = new EncoderParameter(Encoder.SaveFlag, (long)EncoderValue.Flush);
                                    // The Flush after the last page completes the file before its
                                    // bytes are read out.
                                    firstPage.SaveAdd(ep);
                                    ep.Dispose();
                                    firstPage.Dispose();
                                    nextPage.Dispose();
                                    retVal = toReturn.AsByteArray();
                                }
                                else
                                {
                                    // Pages other than the first are disposed right after being
                                    // appended, while firstPage stays open until the Flush.
                                    nextPage.Dispose();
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
            return retVal;

        }
        #endregion
    }




}
