// Stand-in for Aspose.Words (not served): the document builder's cursor and image insertion, the licence
// object (which grants nothing: this stand-in has no licensed or evaluation modes) and the drawing enums.
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Aspose.Words.Drawing;

namespace Aspose.Words
{
    public class License
    {
        /// <summary>
        /// Takes the licence file name as the callers pass it. The stand-in reads no licence and unlocks
        /// nothing; documents are processed the same with or without one.
        /// </summary>
        public void SetLicense(string licenseName)
        {
            LicenseName = licenseName;
        }

        /// <summary>
        /// The stream is ignored entirely, unlike Aspose.Words, which reads the licence from it and
        /// throws when it is not valid.
        /// </summary>
        public void SetLicense(Stream stream)
        {
        }

        internal string LicenseName { get; private set; }
    }

    public class DocumentBuilder
    {
        private static readonly XNamespace Wp = "http://schemas.openxmlformats.org/drawingml/2006/wordprocessingDrawing";
        private static readonly XNamespace A = "http://schemas.openxmlformats.org/drawingml/2006/main";
        private static readonly XNamespace Pic = "http://schemas.openxmlformats.org/drawingml/2006/picture";
        private static readonly XNamespace Rel = "http://schemas.openxmlformats.org/officeDocument/2006/relationships";
        private const long EmuPerPoint = 12700;

        private readonly Document _doc;
        private XElement _at;

        public DocumentBuilder(Document doc)
        {
            _doc = doc;
            _at = doc.BodyElement.Descendants(W.P).FirstOrDefault();
        }

        public Document Document => _doc;

        /// <summary>
        /// Puts the cursor at the node: inserts go just before a run, or at the start of a paragraph.
        /// </summary>
        public void MoveTo(Node node)
        {
            _at = node.Element;
        }

        /// <summary>
        /// Inserts the image inline at the cursor, at its own size (96 dpi).
        /// </summary>
        public Shape InsertImage(Image image)
        {
            double w = image.Width * 72.0 / 96.0, h = image.Height * 72.0 / 96.0;
            return Insert(image, w, h, null);
        }

        /// <summary>
        /// Inserts the image floating at the given position (points) and size on the page of the cursor.
        /// </summary>
        public Shape InsertImage(Image image, RelativeHorizontalPosition horzPos, double left, RelativeVerticalPosition vertPos, double top, double width, double height, WrapType wrapType)
        {
            return Insert(image, width, height, new Anchor { Left = left, Top = top, Horizontal = horzPos, Vertical = vertPos, Wrap = wrapType });
        }

        private class Anchor
        {
            public double Left, Top;
            public RelativeHorizontalPosition Horizontal;
            public RelativeVerticalPosition Vertical;
            public WrapType Wrap;
        }

        private Shape Insert(Image image, double width, double height, Anchor anchor)
        {
            byte[] png;
            using (var ms = new MemoryStream())
            {
                image.Save(ms, ImageFormat.Png);
                png = ms.ToArray();
            }
            int n = _doc.NewParts.Count + 1;
            string name = "media/standin_image" + n + ".png";
            string rid = "rIdStandIn" + n;
            _doc.NewParts["word/" + name] = png;
            _doc.NewRelationships.Add(new System.Collections.Generic.KeyValuePair<string, string>(rid, name));

            long cx = (long)(width * EmuPerPoint), cy = (long)(height * EmuPerPoint);
            var graphic = new XElement(A + "graphic",
                new XElement(A + "graphicData", new XAttribute("uri", Pic.NamespaceName),
                    new XElement(Pic + "pic",
                        new XElement(Pic + "nvPicPr", new XElement(Pic + "cNvPr", new XAttribute("id", n), new XAttribute("name", "Picture " + n)), new XElement(Pic + "cNvPicPr")),
                        new XElement(Pic + "blipFill", new XElement(A + "blip", new XAttribute(Rel + "embed", rid)), new XElement(A + "stretch", new XElement(A + "fillRect"))),
                        new XElement(Pic + "spPr", new XElement(A + "xfrm", new XElement(A + "off", new XAttribute("x", 0), new XAttribute("y", 0)), new XElement(A + "ext", new XAttribute("cx", cx), new XAttribute("cy", cy))),
                            new XElement(A + "prstGeom", new XAttribute("prst", "rect"))))));
            XElement placement;
            if (anchor == null)
            {
                placement = new XElement(Wp + "inline", new XElement(Wp + "extent", new XAttribute("cx", cx), new XAttribute("cy", cy)),
                    new XElement(Wp + "docPr", new XAttribute("id", n), new XAttribute("name", "Picture " + n)), graphic);
            }
            else
            {
                // The wrap is always written as wrapNone whatever WrapType is passed, and the
                // picture goes behind the text only for WrapType.None. Aspose.Words writes the
                // square, tight, through or top-bottom wrap that is asked for, so text flows
                // around the picture differently here.
                placement = new XElement(Wp + "anchor", new XAttribute("behindDoc", anchor.Wrap == WrapType.None ? 1 : 0), new XAttribute("simplePos", 0),
                    new XAttribute("locked", 0), new XAttribute("layoutInCell", 1), new XAttribute("allowOverlap", 1), new XAttribute("relativeHeight", 0),
                    new XAttribute("distT", 0), new XAttribute("distB", 0), new XAttribute("distL", 0), new XAttribute("distR", 0),
                    new XElement(Wp + "simplePos", new XAttribute("x", 0), new XAttribute("y", 0)),
                    new XElement(Wp + "positionH", new XAttribute("relativeFrom", anchor.Horizontal.ToString().ToLowerInvariant()), new XElement(Wp + "posOffset", (long)(anchor.Left * EmuPerPoint))),
                    new XElement(Wp + "positionV", new XAttribute("relativeFrom", anchor.Vertical.ToString().ToLowerInvariant()), new XElement(Wp + "posOffset", (long)(anchor.Top * EmuPerPoint))),
                    new XElement(Wp + "extent", new XAttribute("cx", cx), new XAttribute("cy", cy)),
                    new XElement(Wp + "wrapNone"),
                    new XElement(Wp + "docPr", new XAttribute("id", n), new XAttribute("name", "Picture " + n)), graphic);
            }
            var run = new XElement(W.R, new XElement(W.Drawing, placement));
            if (_at == null)
            {
                var p = new XElement(W.P, run);
                var sect = _doc.BodyElement.Element(W.Ns + "sectPr");
                if (sect != null) sect.AddBeforeSelf(p); else _doc.BodyElement.Add(p);
            }
            else if (_at.Name == W.P) _at.AddFirst(run);
            else _at.AddBeforeSelf(run);
            return new Shape(_doc, run);
        }
    }
}

namespace Aspose.Words.Drawing
{
    public enum RelativeHorizontalPosition
    {
        Margin,
        Page,
        Column,
        Character
    }

    public enum RelativeVerticalPosition
    {
        Margin,
        Page,
        Paragraph,
        Line
    }

    public enum WrapType
    {
        None,
        Inline,
        TopBottom,
        Square,
        Tight,
        Through
    }

    public class Shape : Node
    {
        internal Shape(Document doc, XElement e) : base(doc, e) { }
    }
}
