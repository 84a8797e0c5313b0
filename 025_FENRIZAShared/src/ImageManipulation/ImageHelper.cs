/*
 * Wraps Magick.NET to recompress images as TIFF and to re-encode them as PNG. Every public
 * CompressTiff overload hands a loader and a writer to the generic CompressTiff. That method keeps
 * colour images as JPEG-compressed TIFF when retainFormat is set and otherwise writes Group 4
 * TIFF. Only the byte-array overload can return its input unchanged. The PNG methods pass a GDI+
 * image through Magick.NET, optionally turning near-white pixels transparent.
 */
using ImageMagick;
using ImageMagick.Factories;
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Reflection;

namespace FENRIZA.Shared.ImageManipulation
{
    public static class ImageHelper
    {
        /// <summary>
        /// Static initializers run in textual order, so this load runs before the factory below is
        /// built.
        /// </summary>
        private static readonly bool _nativeLoaded = MagickNativeLoader.Load(); // Mono on Linux: see MagickNativeLoader
        private static readonly MagickFactory _factory = new MagickFactory();

        public static void InitializeNetStandard(string directory)
        {
            // Points Magick.NET's AnyCPU cache at the given directory and creates a subfolder
            // there named after the library's file version if it is absent. CreateDirectory also
            // makes any missing parent folders.
            MagickAnyCPU.CacheDirectory = directory;
            MagickAnyCPU.HasSharedCacheDirectory = false;
            AssemblyFileVersionAttribute version = (AssemblyFileVersionAttribute)typeof(MagickFactory).Assembly.GetCustomAttributes(typeof(AssemblyFileVersionAttribute), false)[0];
            string path = Path.Combine(MagickAnyCPU.CacheDirectory, "Magick.NET.net20." + version.Version);

            if (!Directory.Exists(path))
            {
                Directory.CreateDirectory(path);
            }
        }

        public static MemoryStream CompressTiffToStream(MemoryStream mem, bool retainFormat)
        {
            return CompressTiff<MemoryStream>(retainFormat,
                () =>
            {
                return _factory.Image.Create(mem.ToArray());
            },
                (i) =>
            {
                // Returns a fresh stream rewound to 0 so the caller can read it straight away. The
                // input stream is neither moved nor closed, since ToArray copies regardless of
                // position.
                MemoryStream output = new MemoryStream();
                i.Write(output);
                output.Position = 0;
                return output;
            },
                null);
        }

        public static byte[] CompressTiff(byte[] bytes, bool retainFormat)
        {
            return CompressTiff<byte[]>(retainFormat,
                () =>
            {
                return _factory.Image.Create(bytes);
            },
                (i) =>
            {
                return i.ToByteArray();
            },
                bytes);
        }

        public static byte[] CompressTiff(MemoryStream mem, bool retainFormat)
        {
            return CompressTiff<byte[]>(retainFormat,
                () =>
            {
                return _factory.Image.Create(mem.ToArray());
            },
                (i) =>
            {
                return i.ToByteArray();
            });
        }

        public static byte[] CompressTiff(Image source, bool retainFormat)
        {
            return CompressTiff<byte[]>(retainFormat, () =>
            {
                using (MemoryStream mem = new MemoryStream())
                {
                    // The GDI+ image reaches Magick.NET through an in-memory TIFF. The stream can
                    // be disposed once Create has taken the array.
                    source.Save(mem, ImageFormat.Tiff);
                    return _factory.Image.Create(mem.ToArray());
                }
            },
                (i) =>
                {
                    return i.ToByteArray();
                });
        }

        /// <summary>
        /// The loaded image is disposed when this returns, so saveImage must produce output that
        /// does not depend on it, as a new stream or byte array does.
        /// </summary>
        private static T CompressTiff<T>(bool retainFormat, Func<IMagickImage<byte>> loadImage, Func<IMagickImage<byte>, T> saveImage, T def = null)
            where T : class
        {
            using (IMagickImage<byte> image = loadImage.Invoke())
            {
                // We want to keep the image colored, but we are allowed
                // to rewrite the tiff compression automatically. So we
                // skip the image.
                if (def != null)
                {
                    // Only when def is set: a colour JPEG TIFF under retainFormat, or a 1-bit
                    // Group 4 image, is returned without re-encoding.
                    if (image.Depth > 1 && retainFormat && image.Compression == CompressionMethod.JPEG)
                    {
                        return def;
                    }

                    if (image.Depth == 1 && image.Compression == CompressionMethod.Group4)
                    {
                        return def;
                    }
                }

                // Colour is kept only for depth above 1 with retainFormat. A colour image with
                // retainFormat false, and every 1-bit image, goes through BWCompression.
                if (image.Depth > 1 && retainFormat)
                {
                    return ColorCompression(image, saveImage);
                }

                return BWCompression(image, saveImage);
            }
        }

        private static T BWCompression<T>(IMagickImage<byte> image, Func<IMagickImage<byte>, T> saveImage)
        {
            image.Format = MagickFormat.Tiff;
            image.Settings.Compression = CompressionMethod.Group4;

            return saveImage.Invoke(image);
        }

        private static T ColorCompression<T>(IMagickImage<byte> image, Func<IMagickImage<byte>, T> saveImage)
        {
            // JPEG has no alpha channel, so alpha is turned off before JPEG compression is set.
            image.HasAlpha = false;
            image.Format = MagickFormat.Tiff;
            image.Settings.Compression = CompressionMethod.JPEG;

            return saveImage.Invoke(image);
        }

        public static byte[] ConvertImageWhiteToTransparent(Image image)
        {
            using (MemoryStream mem = new MemoryStream())
            {
                image.Save(mem, ImageFormat.Png);
                using (IMagickImage<byte> temp = _factory.Image.Create())
                {
                    mem.Position = 0;
                    temp.Read(mem);
                    // A 5% fuzz makes colours close to white match too, so slightly off-white
                    // pixels also become transparent.
                    temp.ColorFuzz = new Percentage(5);
                    temp.Transparent(MagickColors.White);
                    temp.Format = MagickFormat.Png32; // a palette PNG's transparency is lost by libgdiplus (Mono)

                    return temp.ToByteArray();
                }
            }
        }

        public static byte[] ConvertImageToByteArray(Image image)
        {
            using (MemoryStream mem = new MemoryStream())
            {
                image.Save(mem, ImageFormat.Png);
                using (IMagickImage<byte> temp = _factory.Image.Create())
                {
                    mem.Position = 0;
                    temp.Read(mem);
                    temp.ColorFuzz = new Percentage(5);

                    // The image was read from PNG, so these bytes are PNG.
                    return temp.ToByteArray();
                }
            }
        }

        public static Bitmap ConvertImageWhiteToTransparentBitmap(Image image)
        {
            // The input image is disposed here, so the caller must not use it afterwards.
            using (image)
            {
                // The MemoryStream is left open because a GDI+ Bitmap built from a stream needs
                // that stream for its whole lifetime.
                return new Bitmap(new MemoryStream(ConvertImageWhiteToTransparent(image)));
            }
        }
    }
}
