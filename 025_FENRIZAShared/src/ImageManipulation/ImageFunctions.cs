/*
 * Rebuilds page images on a new canvas. AddWhiteSpace draws the source into a white 300-DPI bitmap
 * with a blank strip on one side, either growing the canvas by the strip or squeezing the image to
 * make room, and reports where the image landed. The two DrawAndQuarterImage overloads copy a
 * source into an existing destination one quadrant at a time, scaling each source quarter into the
 * matching destination quarter. One overload whites out a given rectangle after each quadrant; the
 * other clears the whole destination first.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;

namespace FENRIZA.Shared.ImageManipulation
{
    public class ImageFunctions
    {
        #region AddWhiteSpace
        /// <summary>
        /// This function takes an image, and adds to it a 'white space' border, either at the top left or bottom.
        /// The amount of white space added is specified in the 'WhiteSpaceToAddInDPI' parameter
        /// </summary>
        public static Image AddWhiteSpace(Image imgToReturnInImageWithWhiteSpaceAdded, int WhiteSpaceToAddInDPI, PageSide side, bool PreserveOriginalImageDimensions, out System.Drawing.Rectangle ImageRectangle, out string haserrors)
        {
            // Stays null when the input is null, so the caller then gets null, a zero rectangle
            // and an empty error string.
            Bitmap regeneratedImage = null;
            haserrors = string.Empty;
            ImageRectangle = new System.Drawing.Rectangle(0, 0, 0, 0);
            if (imgToReturnInImageWithWhiteSpaceAdded != null)
            {
                int returnImageWidth = imgToReturnInImageWithWhiteSpaceAdded.Width;
                int returnImageHeight = imgToReturnInImageWithWhiteSpaceAdded.Height;

                if (!PreserveOriginalImageDimensions) //determines if the total size of the image should be preserved, or allowed to grow w/ whitespace
                {
                    // Any side other than TOP or BOTTOM widens the canvas. For example, a
                    // 2550×3300 image with 150 on TOP gives a 2550×3450 canvas.
                    if (side == PageSide.TOP || side == PageSide.BOTTOM)
                        returnImageHeight += WhiteSpaceToAddInDPI;
                    else
                        returnImageWidth += WhiteSpaceToAddInDPI;
                }
                try
                {
                    // The two-argument Bitmap constructor gives 32bppArgb. Resolution is fixed at
                    // 300 DPI whatever the source's resolution was.
                    regeneratedImage = new Bitmap(returnImageWidth, returnImageHeight);
                    regeneratedImage.SetResolution(300, 300);
                    using (Graphics gback = Graphics.FromImage(regeneratedImage))
                    {
                        gback.InterpolationMode = InterpolationMode.HighQualityBicubic;
                        // This white fill is what the strip and any area the image does not cover
                        // will show.
                        gback.FillRectangle(System.Drawing.Brushes.White, 0, 0, regeneratedImage.Width, regeneratedImage.Height);
                    }

                    int imgWidth = imgToReturnInImageWithWhiteSpaceAdded.Width;
                    int imgHeight = imgToReturnInImageWithWhiteSpaceAdded.Height;

                    int width = imgWidth;
                    int height = imgHeight;
                    int whiteSpaceWidth = 0;
                    int whiteSpaceHeight = 0;
                    // width and height become the size the image is drawn at, and the amount is
                    // used as a pixel count. With preservation the strip is taken out of the
                    // image: a 3300-high page with 150 on BOTTOM is drawn 3150 high. Without
                    // preservation the image keeps its size and the strip is the added area.
                    if (PreserveOriginalImageDimensions)
                    {
                        if (side == PageSide.BOTTOM || side == PageSide.TOP)
                        {
                            height = imgHeight - WhiteSpaceToAddInDPI;
                            whiteSpaceWidth = width;
                            whiteSpaceHeight = WhiteSpaceToAddInDPI;
                        }
                        else
                        {
                            width = imgWidth - WhiteSpaceToAddInDPI;
                            whiteSpaceWidth = WhiteSpaceToAddInDPI;
                            whiteSpaceHeight = height;
                        }
                    }
                    else
                    {
                        if (side == PageSide.BOTTOM || side == PageSide.TOP)
                        {
                            whiteSpaceWidth = width;
                            whiteSpaceHeight = WhiteSpaceToAddInDPI;
                        }
                        else
                        {
                            whiteSpaceWidth = WhiteSpaceToAddInDPI;
                            whiteSpaceHeight = height;
                        }
                    }

                    int startX = 0; int startY = 0; int spaceX = 0; int spaceY = 0;
                    // startX/startY place the image and spaceX/spaceY place the strip. Preserved
                    // BOTTOM on 2550×3300 with 150: the image goes to (0,0,2550,3150) and the
                    // strip to (0,3150,2550,150).
                    if (PreserveOriginalImageDimensions)
                    {
                        switch (side)
                        {
                            case PageSide.BOTTOM:
                                // width equals imgWidth on this side, so the offset is 0; the
                                // division is integer and truncates.
                                startX = System.Convert.ToInt32((imgWidth - width) / 2);
                                startY = 0;
                                spaceX = 0;
                                spaceY = height;
                                break;
                            // The image starts at the strip width and the strip sits at the
                            // origin. The vertical offset is 0 because height is unchanged on this
                            // side.
                            case PageSide.LEFT:
                                startX = imgWidth - width;
                                startY = System.Convert.ToInt32((imgHeight - height) / 2);
                                spaceX = 0;
                                spaceY = 0;
                                break;
                            case PageSide.RIGHT:
                                startX = 0;
                                startY = System.Convert.ToInt32((imgHeight - height) / 2);
                                spaceX = width;
                                spaceY = 0;
                                break;
                            case PageSide.TOP:
                                startX = System.Convert.ToInt32((imgWidth - width) / 2);
                                startY = imgHeight - height;
                                spaceX = 0;
                                spaceY = 0;
                                break;
                            // Any other side value uses the TOP formulas, with sizes from the
                            // LEFT/RIGHT branch above. A 150 strip gives startX 75, startY 0, and
                            // the strip at the origin.
                            default:
                                startX = System.Convert.ToInt32((imgWidth - width) / 2);
                                startY = imgHeight - height;
                                spaceX = 0;
                                spaceY = 0;
                                break;
                        }
                    }
                    else
                    {
                        // Without preservation the image keeps its full size and is pushed past
                        // the strip on LEFT and TOP. On RIGHT and BOTTOM the strip starts right
                        // after the image's last column or row.
                        switch (side)
                        {
                            case PageSide.BOTTOM:
                                startX = 0;
                                startY = 0;
                                spaceX = 0;
                                spaceY = height;
                                break;
                            case PageSide.LEFT:
                                startX = whiteSpaceWidth;
                                startY = 0;
                                spaceX = 0;
                                spaceY = 0;
                                break;
                            case PageSide.RIGHT:
                                startX = 0;
                                startY = 0;
                                spaceX = width;
                                spaceY = 0;
                                break;
                            case PageSide.TOP:
                                startX = 0;
                                startY = whiteSpaceHeight;
                                spaceX = 0;
                                spaceY = 0;
                                break;
                            // Both offsets come out 0 here, since width and height equal the
                            // source size.
                            default:
                                startX = System.Convert.ToInt32((imgWidth - width) / 2);
                                startY = imgHeight - height;
                                spaceX = 0;
                                spaceY = 0;
                                break;
                        }
                    }

                    // ImageRectangle is the out value telling the caller where the source now lies
                    // on the canvas.
                    ImageRectangle.X = startX;
                    ImageRectangle.Y = startY;
                    ImageRectangle.Width = width;
                    ImageRectangle.Height = height;

                    System.Drawing.Rectangle WhiteSpaceRectangle = new System.Drawing.Rectangle(spaceX, spaceY, whiteSpaceWidth, whiteSpaceHeight);

                    using (Graphics g2 = Graphics.FromImage(regeneratedImage))
                    {
                        g2.InterpolationMode = InterpolationMode.HighQualityBicubic;
                        // DrawImage scales the source to fit ImageRectangle, so with preservation
                        // the image is resized along one axis.
                        g2.DrawImage(imgToReturnInImageWithWhiteSpaceAdded, ImageRectangle);
                        // The strip is painted after the image, so it ends up white whatever the
                        // draw left there.
                        g2.FillRectangle(Brushes.White, WhiteSpaceRectangle);
                    }
                }
                catch (Exception ex)
                {
                    // Only the message is reported. The method still returns regeneratedImage,
                    // which is null if the bitmap could not be created and otherwise holds
                    // whatever was drawn before the exception.
                    haserrors = ex.Message;
                }
            }

            return regeneratedImage;
        }
        #endregion

        #region DrawAndQuarterImage
        /// <summary>
        /// draws each quarter of the source image, scaled, into the matching quarter of the destination, then whites out the given rectangle
        /// </summary>
        public static void DrawAndQuarterImage(Image Source, System.Drawing.Bitmap Dest, System.Drawing.Rectangle WhiteSpaceRectangle)
        {
            // Halves round down, so with an odd size the last source column or row is never copied
            // and the last destination column or row is never drawn. A 2551-wide source copies
            // only columns 0 to 2549.
            int IntSourceWidth = Source.Width / 2;
            int IntSourceHeight = Source.Height / 2;
            int IntDestWidth = Dest.Width / 2;
            int IntDestHeight = Dest.Height / 2;
            int IntXTarget = 0;
            int IntYTarget = 0;
            int IntXSource = 0;
            int IntYSource = 0;

            // Quadrants run upper-left, lower-left, upper-right, lower-right, each pairing a
            // source quarter with the same destination quarter. For a 2000×3000 source into a
            // 1000×1500 destination, the last one maps (1000,1500,1000,1500) to (500,750,500,750).
            for (int i = 1; i <= 4; i++)
            {
                switch (i)
                {
                    case 1: //UPPERLEFT Area
                        {
                            IntXTarget = 0;
                            IntYTarget = 0;
                            IntXSource = 0;
                            IntYSource = 0;
                            break;
                        }

                    case 2: //LOWERLEFT Area
                        {
                            IntXTarget = 0;
                            IntYTarget = IntDestHeight;
                            IntXSource = 0;
                            IntYSource = IntSourceHeight;
                            break;
                        }

                    case 3: //UPPERRIGHT Area
                        {
                            IntXTarget = IntDestWidth;
                            IntYTarget = 0;
                            IntXSource = IntSourceWidth;
                            IntYSource = 0;
                            break;
                        }

                    case 4: //LOWERRIGHT Area
                        {
                            IntXTarget = IntDestWidth;
                            IntYTarget = IntDestHeight;
                            IntXSource = IntSourceWidth;
                            IntYSource = IntSourceHeight;
                            break;
                        }
                }
                var targetRect = new System.Drawing.Rectangle(new Point(IntXTarget, IntYTarget), new System.Drawing.Size(IntDestWidth, IntDestHeight));
                var sourceRect = new System.Drawing.Rectangle(new Point(IntXSource, IntYSource), new System.Drawing.Size(IntSourceWidth, IntSourceHeight));
                // A new Graphics is opened for each quadrant. The white rectangle, in destination
                // coordinates, is refilled after every draw, so it is blank in the final image.
                using (Graphics gback = Graphics.FromImage(Dest))
                {
                    gback.InterpolationMode = InterpolationMode.HighQualityBicubic;
                    gback.DrawImage(Source, targetRect, sourceRect, GraphicsUnit.Pixel);
                    gback.FillRectangle(Brushes.White, WhiteSpaceRectangle);
                }
            }
        }
        /// <summary>
        /// draws each quarter of the source image, scaled, into the matching quarter of a white-filled destination
        /// </summary>
        public static void DrawAndQuarterImage(System.Drawing.Bitmap Source, System.Drawing.Bitmap Dest)
        {
            int IntSourceWidth = Source.Width / 2;
            int IntSourceHeight = Source.Height / 2;
            int IntDestWidth = Dest.Width / 2;
            int IntDestHeight = Dest.Height / 2;
            int IntXTarget = 0;
            int IntYTarget = 0;
            int IntXSource = 0;
            int IntYSource = 0;

            // rect1 covers the whole destination.
            System.Drawing.Rectangle rect1 = new System.Drawing.Rectangle(new Point(0, 0), new System.Drawing.Size(Dest.Width, Dest.Height));

            for (int i = 1; i <= 4; i++)
            {
                switch (i)
                {
                    case 1: //UPPERLEFT Area
                        {
                            IntXTarget = 0;
                            IntYTarget = 0;
                            IntXSource = 0;
                            IntYSource = 0;
                            break;
                        }

                    case 2: //LOWERLEFT Area
                        {
                            IntXTarget = 0;
                            IntYTarget = IntDestHeight;
                            IntXSource = 0;
                            IntYSource = IntSourceHeight;
                            break;
                        }

                    case 3: //UPPERRIGHT Area
                        {
                            IntXTarget = IntDestWidth;
                            IntYTarget = 0;
                            IntXSource = IntSourceWidth;
                            IntYSource = 0;
                            break;
                        }

                    case 4: //LOWERRIGHT Area
                        {
                            IntXTarget = IntDestWidth;
                            IntYTarget = IntDestHeight;
                            IntXSource = IntSourceWidth;
                            IntYSource = IntSourceHeight;
                            break;
                        }
                }
                var targetRect = new System.Drawing.Rectangle(new Point(IntXTarget, IntYTarget), new System.Drawing.Size(IntDestWidth, IntDestHeight));
                var sourceRect = new System.Drawing.Rectangle(new Point(IntXSource, IntYSource), new System.Drawing.Size(IntSourceWidth, IntSourceHeight));
                using (Graphics gback = Graphics.FromImage(Dest))
                {
                    // Clearing to white once, before the first quadrant, removes earlier content
                    // of Dest, including any odd row or column the quadrants never reach.
                    if (i == 1)
                    {
                        gback.FillRectangle(Brushes.White, rect1);
                    }
                    gback.InterpolationMode = InterpolationMode.HighQualityBicubic;
                    gback.DrawImage(Source, targetRect, sourceRect, GraphicsUnit.Pixel);
                }
            }
        }
        #endregion
    }
}
