/*
 * Turns an image's bytes and a settings list into stamped or unstamped image bytes. It does this
 * by building an Annotation over them, optionally adding a second image before or after the text,
 * and taking the result before the Annotation is disposed. The two IsColor helpers are independent
 * of that flow. Each copies an image into a bitmap, locks its pixels and reports whether any
 * non-transparent pixel has unequal red, green and blue channels.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using System.Collections;
using System.Collections.Generic;

namespace FENRIZA.Shared.ImageManipulation
{
    public class AnnotateStamp : IStampText
    {
        public byte[] Stamp(byte[] image, SortedList<string, string> settings)
        {
            byte[] byt = null;
            using (Annotation annotation = new Annotation(image, settings))
            {
                // The bytes are read inside the using block, so they are taken before the
                // Annotation is disposed.
                byt = annotation.ApplyAnnotation(1);
            }
            return byt;
        }

        public byte[] Stamp(byte[] image, SortedList<string, string> settings, byte[] annotationImage)
        {
            byte[] byt = null;

            // The SortedList indexer throws KeyNotFoundException when the key is absent, so
            // callers must supply AnnotationImagePosition. The match is case-sensitive, so any
            // other value, such as "aftertext", falls back to BEFORETEXT.
            string position = settings["AnnotationImagePosition"];
            ImageLocation location = ImageLocation.BEFORETEXT;
            if (position == "AFTERTEXT")
                location = ImageLocation.AFTERTEXT;

            using (Annotation annotation = new Annotation(image, settings))
            {
                annotation.AddImageToAnnotation(annotationImage, location);
                byt = annotation.ApplyAnnotation(1); 
            }
            return byt;
        }

        /// <summary>
        /// Builds the same Annotation with the same image and position as the image-stamping
        /// overload, then calls RemoveAnnotation instead of ApplyAnnotation.
        /// </summary>
        public byte[] RemoveStamp(byte[] image, SortedList<string, string> settings, byte[] annotationImage)
        {
            byte[] byt = null;

            string position = settings["AnnotationImagePosition"];
            ImageLocation location = ImageLocation.BEFORETEXT;
            if (position == "AFTERTEXT")
                location = ImageLocation.AFTERTEXT;

            using (Annotation annotation = new Annotation(image, settings))
            {
                annotation.AddImageToAnnotation(annotationImage, location);
                byt = annotation.RemoveAnnotation();
            }
            return byt;
        }

        /// <summary>
        /// Decodes the bytes with Image.FromStream and copies them into a Bitmap; a null array
        /// returns false rather than throwing.
        /// </summary>
        public static unsafe bool IsColor(byte[] byt)
        {
            if (byt == null)
                return false;

            using (System.IO.MemoryStream s = new System.IO.MemoryStream(byt))
            {
                using (System.Drawing.Image img = System.Drawing.Image.FromStream(s))
                {
                    using (System.Drawing.Bitmap bmp = new System.Drawing.Bitmap(img))
                    {
                        System.Drawing.Imaging.BitmapData bd = bmp.LockBits(new System.Drawing.Rectangle(0, 0, bmp.Width, bmp.Height), System.Drawing.Imaging.ImageLockMode.ReadOnly, bmp.PixelFormat);
                        // Scan0 is read as 32-bit integers, one per pixel in order, each treated
                        // as an ARGB colour.
                        int* v = (int*)bd.Scan0;
                        Boolean isColor = false;

                        for (int i = 0; i < (bd.Height * bd.Width); i++)
                        {
                            System.Drawing.Color c = System.Drawing.Color.FromArgb(v[i]);
                            // Pixels with zero alpha are skipped: ARGB (0,255,0,0) is ignored,
                            // (255,200,200,200) counts as grey, and (255,200,10,10) sets the flag.
                            if (c.A != 0)
                            {
                                if (c.R != c.G || c.G != c.B)
                                {
                                    isColor = true;
                                    // The scan stops at the first coloured pixel; an image that is
                                    // all grey or transparent reads every pixel and returns false.
                                    break;
                                }
                            }
                        }

                        bmp.UnlockBits(bd);
                        return isColor;
                    }
                }
            }
        }

        /// <summary>
        /// Uses the same pixel test but starts from an already decoded Image, which is copied into
        /// a new Bitmap and not disposed here.
        /// </summary>
        public static unsafe bool IsColor(System.Drawing.Image img)
        {
            if (img == null)
                return false;

            using (System.Drawing.Bitmap bmp = new System.Drawing.Bitmap(img))
            {
                System.Drawing.Imaging.BitmapData bd = bmp.LockBits(new System.Drawing.Rectangle(0, 0, bmp.Width, bmp.Height), System.Drawing.Imaging.ImageLockMode.ReadOnly, bmp.PixelFormat);
                int* v = (int*)bd.Scan0;
                Boolean isColor = false;

                for (int i = 0; i < (bd.Height * bd.Width); i++)
                {
                    System.Drawing.Color c = System.Drawing.Color.FromArgb(v[i]);
                    if (c.A != 0)
                    {
                        if (c.R != c.G || c.G != c.B)
                        {
                            isColor = true;
                            break;
                        }
                    }
                }

                bmp.UnlockBits(bd);
                return isColor;
            }
        }
    }
}
