// Resource class for the sample photos of MockBMTagInterface. Its .resx/Designer pair was not in the
// repository: the photo is the embedded file Mock/MockTagPhotos/1.png (a generated placeholder
// portrait), read under the resource name below.
using System.Drawing;
using System.IO;

namespace BMTagInterface.Mock.MockTagPhotos
{
    internal static class MockPhotos
    {
        private const string ResourcePrefix = "BMTagInterface.Mock.MockTagPhotos.";

        /// <summary>
        /// A new bitmap on every call, like a designer-generated resource property.
        /// </summary>
        internal static Bitmap _1
        {
            get { return GetBitmap("1.png"); }
        }

        private static Bitmap GetBitmap(string name)
        {
            using (Stream stream = typeof(MockPhotos).Assembly.GetManifestResourceStream(ResourcePrefix + name))
            {
                if (stream == null)
                {
                    throw new FileNotFoundException("Embedded photo not found: " + ResourcePrefix + name);
                }
                using (var image = Image.FromStream(stream))
                {
                    return new Bitmap(image);
                }
            }
        }
    }
}
