/*
 * Plain holders for image bytes and per-page annotation data.
 */
namespace FENRIZA.Shared.ImageManipulation
{
    public class CefImage
    {
        public byte[] Image { get; set; }

        public byte[] GetImage()
        {
            // Returns the stored array itself, not a copy.
            return Image;
        }
    }

    public class CefAnnotation
    {
        public int Page { get; set; }
        public System.Drawing.Rectangle Rectangle { get; set; }
        public System.Boolean WhiteOut { get; set; }
        public byte[] Image { get; set; }
    }
}
