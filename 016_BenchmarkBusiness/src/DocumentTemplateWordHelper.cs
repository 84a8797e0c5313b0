/*
 * Produces a signature image for a party as a System.Drawing bitmap or PNG bytes, ready to place
 * in a document. The signature bytes come from the InCourt service. They are decoded, converted to
 * grayscale, drawn onto a white canvas and, when the WebAddSignatureWatermark setting is true,
 * stamped with an e-Signed date/time and case number line plus a gray centered overlay. The white
 * is then made transparent unless a white background was asked for. Both public bitmap getters end
 * in ImageHelper.ConvertImageWhiteToTransparentBitmap. GetCurrentUserSignaturePNGBytes serializes
 * the result from GetUserSignaturePNGBitmap.
 */
using FENRIZA.Shared.ImageManipulation;
using System.Collections.Generic;
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using Benchmark.Core;

namespace Benchmark.Business
{
    public class DocumentTemplateWordHelper : BaseBusiness
    {
        /// <summary>
        /// Source of the raw signature image bytes for a party.
        /// </summary>
        private InCourt _inCourtService;
        /// <summary>
        /// Read on every conversion to decide whether the watermark text is drawn.
        /// </summary>
        private Settings _settingsService;

        public DocumentTemplateWordHelper(ConnectionInfo connection, IUser user, IEnumerable<ILog> log, InCourt inCourtService, Settings settingsService, ISetting settings, ICache cache) 
            : base(connection, user, log, settings, cache)
        {
            _inCourtService = inCourtService;
            _settingsService = settingsService;
        }
        public Bitmap GetCurrentUserSignaturePNGBitmap(int partyId = 0, SignatureBlockSizeAndLocation sizeLoc = null, string casenumber = null, bool skipAccessCheck = false)
        {
            // A partyId of zero or less falls back to the signed-in user's party. A null result
            // means there is no signature, and the method returns null without drawing.
            var result = _inCourtService.GetSignatureForPartyId(partyId > 0 ? partyId : User.PartyId, skipAccessCheck);
            // When sizeLoc is null, height and width are passed as 0, so the output keeps the
            // source image's size.
            if(result!= null)
                return ImageHelper.ConvertImageWhiteToTransparentBitmap(JpegToTransparentPngBitmap(result, sizeLoc == null?0: (int)sizeLoc.Height, sizeLoc == null ? 0: (int)sizeLoc.Width, casenumber));
            return null;
        }
        public Bitmap GetUserSignaturePNGBitmap(int partyId = 0, SignatureBlockSizeAndLocation sizeLoc = null, string casenumber = null, bool white = false, bool noResize = false)
        {
            // noResize goes to the resize flag; the access check always runs here.
            var result = _inCourtService.GetSignatureForPartyId(partyId > 0 ? partyId : User.PartyId, noResize, false);
            if (result != null)
                return ImageHelper.ConvertImageWhiteToTransparentBitmap(white ? JpegToTransparentPngBitmap(result, sizeLoc == null ? 0 : (int)sizeLoc.Height, sizeLoc == null ? 0 : (int)sizeLoc.Width, casenumber, white) : JpegToTransparentPngBitmapOld(result, sizeLoc == null ? 0 : (int)sizeLoc.Height, sizeLoc == null ? 0 : (int)sizeLoc.Width, casenumber));
            return null;
        }

        public byte[] GetCurrentUserSignaturePNGBytes(int partyId, string caseNumber, bool noResize=false)
        {
            // Always takes the white-background path with no sizeLoc, so
            // JpegToTransparentPngBitmap never resizes here.
            var image = GetUserSignaturePNGBitmap(partyId, null, caseNumber, true, noResize);
            if (image == null)
                return null;
            // The bitmap is disposed once its PNG bytes have been copied out; the caller gets only
            // the byte array.
            using (image)
            using (var stream = new MemoryStream())
            {
                image.Save(stream, ImageFormat.Png);
                return stream.ToArray();
            }
        }
        public Bitmap JpegToTransparentPngBitmapOld(byte[] jpeg, int height = 0, int width = 0, string casenumber = null)
        {
            bool addwatermark = _settingsService.GetSettingByKeyAndCategory("WebAddSignatureWatermark", null).AsBool() ?? false;
            using (System.IO.MemoryStream memoryStream1 = new System.IO.MemoryStream(jpeg))
            {
                using (Bitmap img = (Bitmap)Bitmap.FromStream(memoryStream1))
                {
                    // Example: a requested height of 100 becomes 75 with the watermark ((100 - 45)
                    // + 20) or 120 without it. A height of 0 keeps the image height.
                    height = height > 0 ? (addwatermark ? height - 45 : height) + 20: img.Height;
                    // Example: a requested width of 300 becomes 395. With no width, the image
                    // width is used, but never less than 200.
                    width = width > 0 ? width + 95: img.Width < 200 ? 200 : img.Width;
                    // The canvas has 8 extra pixels each way, plus 30 rows for the text line when
                    // watermarking.
                    using (Bitmap bmp = new Bitmap(width + 8, addwatermark ? height + 30 + 8 : height + 8))
                    {
                        GrayScale(img);
                        using (Graphics g = Graphics.FromImage(bmp))
                        {
                            g.Clear(Color.White);
                            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                            // explicitly leave a white border around the image so machines can auto remove the border
                            g.DrawImage(img, 2, 2, width + 4, height + 4);
                            if (addwatermark)
                            {
                                g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit;
                                // The text line goes just below the drawn image area, at height +
                                // 5.
                                g.DrawString("e-Signed " + DateTime.Now.ToShortDateString() + " " + DateTime.Now.ToShortTimeString() + " " + casenumber, new Font("Arial", 13), Brushes.Black, new RectangleF(6, height + 5, width, 30));
                            }
                        }

                        bmp.MakeTransparent(Color.White);
                        // The caller owns this bitmap; it is disposed only if drawing throws.
                        Bitmap newbmp = new Bitmap(width, addwatermark ? height + 45 : height);
                        try
                        {
                            using (Graphics g = Graphics.FromImage(newbmp))
                            {
                                // Copies from offset (4,4) of the transparent canvas, which trims
                                // the border and keeps width by height, or height + 45 with the
                                // watermark.
                                g.DrawImage(bmp, 0, 0, new Rectangle(4, 4, width, addwatermark ? height + 45 : height), GraphicsUnit.Pixel);
                                if (addwatermark)
                                {
                                    // A second, semi-transparent gray date/time/case line is
                                    // centered over the top of the image, starting 10 pixels down.
                                    g.DrawString(DateTime.Now.ToShortDateString() + " " + DateTime.Now.ToShortTimeString() + " " + casenumber, new Font("Arial", 15), new SolidBrush(Color.FromArgb(200, Color.Gray)), new Rectangle(0, 10, width, addwatermark ? height + 45 : height), new StringFormat() { Alignment = StringAlignment.Center });
                                }
                            }
                        }
                        catch
                        {
                            newbmp.Dispose();
                            throw;
                        }
                        return newbmp;
                    }
                }
            }
        }
        public Bitmap JpegToTransparentPngBitmap(byte[] jpeg, int height = 0, int width = 0, string casenumber = null, bool white=false)
        {
            bool addwatermark = _settingsService.GetSettingByKeyAndCategory("WebAddSignatureWatermark", null).AsBool() ?? false;

            using (System.IO.MemoryStream memoryStream1 = new System.IO.MemoryStream(jpeg))
            {
                using (Bitmap img = (Bitmap)Bitmap.FromStream(memoryStream1))
                {
                    int imgHeight = img.Height;
                    int imgWidth = img.Width;
                    string sigText = "e-Signed " + DateTime.Now.ToShortDateString() + " " + DateTime.Now.ToShortTimeString() + " " + casenumber;
                    // The font size is 4% of the source width, so a 500-pixel-wide image gets a
                    // 20-point font.
                    var font = new Font("Arial", Convert.ToInt32(imgWidth * 0.04), FontStyle.Regular);

                    int wStart = 0;
                    // hStart keeps the original image height, so the text is placed below the
                    // signature even after imgHeight grows.
                    int hStart = imgHeight;
                    int newWidth = imgWidth;
                    int newHeight = imgHeight;
                    if (addwatermark)
                    {
                        // The scratch bitmap exists only to get a Graphics for measuring. The
                        // canvas grows by the text height plus 5, and widens when the text is
                        // wider than the image.
                        using (Bitmap BMP = new Bitmap(imgWidth, imgHeight))
                        {
                            using (Graphics g = Graphics.FromImage(BMP))
                            {
                                SizeF txtSize = g.MeasureString(sigText, font);
                                imgHeight += (int)Math.Ceiling(txtSize.Height) + 5;
                                if (((int)Math.Ceiling(txtSize.Width)) > imgWidth)
                                {
                                    newWidth = (int)Math.Ceiling(txtSize.Width);
                                }
                            }
                        }
                    }                    
                    
                    using (Bitmap bmp = new Bitmap(newWidth, imgHeight))
                    {
                        GrayScale(img);
                        using (Graphics g = Graphics.FromImage(bmp))
                        {
                            g.Clear(Color.White);
                            if (white)
                                g.FillRectangle(Brushes.White, 0, 0, bmp.Width, bmp.Height);
                            g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                            // The signature is drawn at its original size, top-left aligned; any
                            // extra width stays white.
                            g.DrawImage(img, wStart, 0, imgWidth, newHeight);
                            if (addwatermark)
                            {
                                g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit;
                                g.DrawString(sigText, font, Brushes.Black, 0, hStart + 5);
                            }
                        }
                        
                        // In white mode the background stays opaque, so only the non-white path
                        // gets transparency here.
                        if (!white)
                        {
                            bmp.MakeTransparent(Color.White);
                        }

                        Bitmap newbmp = new Bitmap(newWidth, imgHeight);
                        try
                        {
                            int amPm = 0;

                            sigText = DateTime.Now.ToShortDateString() + " " + DateTime.Now.ToShortTimeString() + " " + casenumber;
                            // The overlay font is 5% of the final width, for example 25 points for
                            // 500 pixels.
                            font = new Font("Arial", Convert.ToInt32(newWidth * 0.05));
                            amPm = 0;                            
                            if (addwatermark)
                            {
                                using (Graphics g = Graphics.FromImage(img))
                                {
                                    // Measured with line wrapping at newWidth. imgHeight is raised
                                    // only if the wrapped text is taller than the canvas.
                                    SizeF txtSize = g.MeasureString(sigText, font, newWidth);
                                    amPm = (int)Math.Ceiling(txtSize.Height);
                                    if (Math.Ceiling(txtSize.Height) > imgHeight)
                                    {
                                        imgHeight = (int)Math.Ceiling(txtSize.Height);
                                    }
                                }
                            }

                            using (Graphics g = Graphics.FromImage(newbmp))
                            {
                                if (white)
                                    g.FillRectangle(Brushes.White, 0, 0, newbmp.Width, newbmp.Height);
                                g.DrawImage(bmp, 0, 0, new Rectangle(0, 0, newWidth, imgHeight), GraphicsUnit.Pixel);
                                if (addwatermark)
                                {
                                    g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias;
                                    // A gray overlay with alpha 210, centered horizontally and
                                    // starting 5 pixels from the top.
                                    g.DrawString(sigText, font, new SolidBrush(Color.FromArgb(210, Color.Gray)), new Rectangle(0, 5, newWidth, imgHeight), new StringFormat() { Alignment = StringAlignment.Center });
                                }
                            }
                        }
                        catch
                        {
                            newbmp.Dispose();
                            throw;
                        }
                        // Resizes only when both dimensions are positive. The intermediate bitmap
                        // is disposed after ResizeImage has drawn it into a new one.
                        if (width > 0 && height > 0)
                        {
                            using (newbmp)
                            {
                                return ResizeImage(newbmp, width, height);
                            }
                        }
                        return newbmp;
                    }
                }
            }

        }
        /// <summary>
        /// Stretches the image to exactly width by height, ignoring aspect ratio. It keeps the
        /// source DPI and returns a new bitmap that the caller must dispose.
        /// </summary>
        public static Bitmap ResizeImage(Image image, int width, int height)
        {
            var destRect = new Rectangle(0, 0, width, height);
            var destImage = new Bitmap(width, height);

            destImage.SetResolution(image.HorizontalResolution, image.VerticalResolution);

            using (var graphics = Graphics.FromImage(destImage))
            {
                // SourceCopy writes pixels, alpha included, without blending them over the
                // destination.
                graphics.CompositingMode = System.Drawing.Drawing2D.CompositingMode.SourceCopy;
                graphics.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality;
                graphics.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic;
                graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality;
                graphics.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality;

                using (var wrapMode = new System.Drawing.Imaging.ImageAttributes())
                {
                    // Mirror-tiling at the edges keeps bicubic sampling from pulling in a dark or
                    // transparent fringe along the borders.
                    wrapMode.SetWrapMode(System.Drawing.Drawing2D.WrapMode.TileFlipXY);
                    graphics.DrawImage(image, destRect, 0, 0, image.Width, image.Height, GraphicsUnit.Pixel, wrapMode);
                }
            }

            return destImage;
        }
        /// <summary>
        /// Converts the bitmap in place by drawing it onto itself through a color matrix.
        /// </summary>
        private void GrayScale(Bitmap bmp)
        {

            using (Graphics gr = Graphics.FromImage(bmp))
            {
                // Each output channel gets 0.3 × red + 0.59 × green + 0.11 × blue, and alpha
                // passes through unchanged. For example, pure red (255,0,0) becomes
                // (76.5,76.5,76.5).
                float[][] matrixItems ={
       new float[] {0.3f, 0.3f, 0.3f, 0, 0},
       new float[] {0.59f, 0.59f, 0.59f, 0, 0},
       new float[] {.11f, .11f, .11f, 0, 0},
       new float[] {0, 0, 0, 1, 0},
       new float[] {0, 0, 0, 0, 1}};
                ColorMatrix colorMatrix = new ColorMatrix(matrixItems);

                ImageAttributes imageAttributes = new ImageAttributes();
                imageAttributes.SetColorMatrix(colorMatrix);

                var rect = new Rectangle(0, 0, bmp.Width, bmp.Height);
                gr.DrawImage(bmp, rect, 0, 0, bmp.Width, bmp.Height, GraphicsUnit.Pixel, imageAttributes);
            }
        }
    }
}
