/*
 * Checks that XML serialization round-trips a plain two-property object and returns null for input
 * it cannot read. It also checks that a three-page TIFF built from one mostly white page splits
 * back into three pages and is reported as black and white.
 */
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using FENRIZA.Shared.ImageConversion;
using FENRIZA.Shared.ImageManipulation;
using FENRIZA.Shared.Serialization;
using Xunit;

namespace FENRIZA.Shared.Tests
{
    /// <summary>
    /// This type is public and has a parameterless constructor and settable properties, as
    /// XmlSerializer requires of the types it writes and reads.
    /// </summary>
    public class FilterValue
    {
        public string Field { get; set; }
        public string Value { get; set; }
    }

    public class SerializationTests
    {
        [Fact]
        public void XmlRoundTripsAndBadTextGivesNull()
        {
            string xml = FENRIZAXmlSerialization.Serialize(new FilterValue { Field = "CaseType", Value = "CV" }, null);
            Assert.StartsWith("<?xml version=\"1.0\" encoding=\"utf-8\"?>", xml);
            FilterValue back = FENRIZAXmlSerialization.Deserialize<FilterValue>(xml);
            Assert.Equal("CaseType", back.Field);
            Assert.Equal("CV", back.Value);
            // A different root element and non-XML text both give null rather than an exception.
            Assert.Null(FENRIZAXmlSerialization.Deserialize<FilterValue>("<Other/>"));
            Assert.Null(FENRIZAXmlSerialization.Deserialize<FilterValue>("not xml"));
        }
    }

    /// <summary>The TIFF members written on WPF's codec take their Mono path.</summary>
    public class TiffStreamTests
    {
        [Fact]
        public void StreamSplitGivesOnePagePerFrameAndTellsBlackAndWhite()
        {
            byte[] page;
            using (Bitmap bmp = TestImages.Page(80, 60, Color.White, new Rectangle(0, 0, 8, 8)))
                page = Tiff.FromBitmap(bmp);
            // Passing the same page three times gives a three-frame TIFF.
            byte[] multi = Tiff.FromSinglePagesToMultiPage(new List<byte[]> { page, page, page });

            List<byte[]> pages = Tiff.GetSinglePagesFromStream(new MemoryStream(multi), true);
            Assert.Equal(3, pages.Count);
            // Each call gets its own stream over the same bytes, so neither depends on where the
            // other left the stream position.
            Assert.True(Tiff.IsTifStreamPixelFormatBlackAndWhite(new MemoryStream(multi)));
        }
    }
}
