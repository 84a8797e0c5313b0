// Stand-in for Aspose.Words (not served): the document, read from and written to a .docx package, its range
// with regex replacement through a callback, and node selection.
using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using Aspose.Words.Replacing;

namespace Aspose.Words
{
    public enum SaveFormat
    {
        Unknown,
        Docx,
        Pdf
    }

    public class LoadOptions
    {
    }

    public abstract class DocumentBase : CompositeNode
    {
        internal DocumentBase(Document doc, XElement e) : base(doc, e) { }
    }

    public class Document : DocumentBase
    {
        private const string MainPart = "word/document.xml";
        private readonly byte[] _package;
        internal readonly XDocument Xml;
        /// <summary>Parts added since loading (images), by path in the package.</summary>
        internal readonly Dictionary<string, byte[]> NewParts = new Dictionary<string, byte[]>();
        internal readonly List<KeyValuePair<string, string>> NewRelationships = new List<KeyValuePair<string, string>>();

        private Document(byte[] package, XDocument xml) : base(null, xml.Root)
        {
            _package = package;
            Xml = xml;
        }

        private static byte[] ReadAll(Stream stream)
        {
            using (var ms = new MemoryStream())
            {
                if (stream.CanSeek) stream.Position = 0;
                stream.CopyTo(ms);
                return ms.ToArray();
            }
        }

        private static XDocument ReadMain(byte[] package)
        {
            using (var zip = new ZipArchive(new MemoryStream(package), ZipArchiveMode.Read))
            {
                // Only a .docx package is read in this stub, and any other file throws;
                // Aspose.Words also loads other formats such as DOC and RTF, and detects the
                // format from the content.
                var entry = zip.GetEntry(MainPart) ?? throw new InvalidDataException("The file is not a Word (.docx) document: it has no " + MainPart + ".");
                using (var s = entry.Open()) return XDocument.Load(s, LoadOptionsXml);
            }
        }

        private const System.Xml.Linq.LoadOptions LoadOptionsXml = System.Xml.Linq.LoadOptions.PreserveWhitespace;

        public Document(Stream stream) : this(ReadAll(stream)) { }

        /// <summary>
        /// The load options are ignored in this stub, unlike Aspose.Words, which applies them while
        /// loading.
        /// </summary>
        public Document(Stream stream, LoadOptions loadOptions) : this(ReadAll(stream)) { }

        public Document(string fileName) : this(File.ReadAllBytes(fileName)) { }

        private Document(byte[] package) : this(package, ReadMain(package)) { }

        public override NodeType NodeType => NodeType.Document;

        internal XElement BodyElement => Xml.Root.Element(W.Body);

        public Range Range => new Range(this, BodyElement);

        /// <summary>
        /// The nodes an XPath-like path names. The callers use "//Body/Paragraph": the paragraphs directly in the
        /// body; "//Paragraph" gives every paragraph.
        /// </summary>
        public NodeList SelectNodes(string xpath)
        {
            // Only slash-separated steps over the six names in NameOf are read here, and other
            // names throw. A // counts only before the first step. Aspose.Words runs XPath over
            // its own node tree, where a // before any step searches at any depth.
            var steps = xpath.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries);
            IEnumerable<XElement> current = new[] { Xml.Root };
            bool deep = xpath.StartsWith("//");
            foreach (var step in steps)
            {
                var name = NameOf(step);
                current = deep ? current.SelectMany(e => e.Descendants(name)) : current.SelectMany(e => e.Elements(name));
                deep = false;
            }
            return new NodeList(current.Select(e => Wrap(this, e)));
        }

        private static XName NameOf(string step)
        {
            switch (step)
            {
                case "Body": return W.Body;
                case "Paragraph": return W.P;
                case "Run": return W.R;
                case "Table": return W.Tbl;
                case "Row": return W.Tr;
                case "Cell": return W.Tc;
                default: throw new NotSupportedException("Node name " + step + " is not known to this document model.");
            }
        }

        public void Save(string fileName, SaveFormat saveFormat)
        {
            using (var fs = File.Create(fileName)) Save(fs, saveFormat);
        }

        public void Save(Stream stream, SaveFormat saveFormat)
        {
            // Only PDF and DOCX are written in this stub, and other formats throw; Aspose.Words
            // saves to many more formats.
            if (saveFormat == SaveFormat.Pdf) Save(stream, new Saving.PdfSaveOptions());
            else if (saveFormat == SaveFormat.Docx) SaveDocx(stream);
            else throw new NotSupportedException("Save format " + saveFormat + " is not written by this document model.");
        }

        public void Save(Stream stream, Saving.SaveOptions options)
        {
            // Any options other than PdfSaveOptions give DOCX here, and the PDF compliance setting
            // is not applied. Aspose.Words writes the format the options name and honours
            // PdfCompliance.
            if (options is Saving.PdfSaveOptions pdf) PdfWriter.Write(this, stream, pdf);
            else SaveDocx(stream);
        }

        /// <summary>
        /// Writes the package back with the changed document part, added image parts and their relationships.
        /// </summary>
        private void SaveDocx(Stream stream)
        {
            using (var ms = new MemoryStream())
            {
                ms.Write(_package, 0, _package.Length);
                using (var zip = new ZipArchive(ms, ZipArchiveMode.Update, true))
                {
                    Replace(zip, MainPart, s => Xml.Save(s, SaveOptions.DisableFormatting));
                    foreach (var part in NewParts)
                        Replace(zip, part.Key, s => s.Write(part.Value, 0, part.Value.Length));
                    if (NewRelationships.Count > 0)
                    {
                        const string relsPath = "word/_rels/document.xml.rels";
                        XNamespace rn = "http://schemas.openxmlformats.org/package/2006/relationships";
                        XDocument rels;
                        var e = zip.GetEntry(relsPath);
                        if (e != null) using (var s = e.Open()) rels = XDocument.Load(s);
                        else rels = new XDocument(new XElement(rn + "Relationships"));
                        foreach (var r in NewRelationships)
                            if (!rels.Root.Elements().Any(x => (string)x.Attribute("Id") == r.Key))
                                rels.Root.Add(new XElement(rn + "Relationship", new XAttribute("Id", r.Key),
                                    new XAttribute("Type", "http://schemas.openxmlformats.org/officeDocument/2006/relationships/image"), new XAttribute("Target", r.Value)));
                        Replace(zip, relsPath, s => rels.Save(s, SaveOptions.DisableFormatting));
                        EnsurePngContentType(zip);
                    }
                }
                ms.Position = 0;
                ms.CopyTo(stream);
            }
        }

        private static void EnsurePngContentType(ZipArchive zip)
        {
            var e = zip.GetEntry("[Content_Types].xml");
            if (e == null) return;
            XDocument ct;
            using (var s = e.Open()) ct = XDocument.Load(s);
            XNamespace n = ct.Root.Name.Namespace;
            if (!ct.Root.Elements(n + "Default").Any(x => string.Equals((string)x.Attribute("Extension"), "png", StringComparison.OrdinalIgnoreCase)))
            {
                ct.Root.Add(new XElement(n + "Default", new XAttribute("Extension", "png"), new XAttribute("ContentType", "image/png")));
                Replace(zip, "[Content_Types].xml", s => ct.Save(s, SaveOptions.DisableFormatting));
            }
        }

        private static void Replace(ZipArchive zip, string path, Action<Stream> write)
        {
            zip.GetEntry(path)?.Delete();
            using (var s = zip.CreateEntry(path).Open()) write(s);
        }

        internal byte[] ReadPart(string path)
        {
            if (NewParts.TryGetValue(path, out var b)) return b;
            using (var zip = new ZipArchive(new MemoryStream(_package), ZipArchiveMode.Read))
            {
                var e = zip.GetEntry(path);
                if (e == null) return null;
                using (var s = e.Open())
                using (var ms = new MemoryStream()) { s.CopyTo(ms); return ms.ToArray(); }
            }
        }

        /// <summary>
        /// The package path of the part a relationship id of the main part points at.
        /// </summary>
        internal string RelationshipTarget(string id)
        {
            var added = NewRelationships.FirstOrDefault(r => r.Key == id);
            if (added.Key != null) return "word/" + added.Value;
            var rels = ReadPart("word/_rels/document.xml.rels");
            if (rels == null) return null;
            var doc = XDocument.Load(new MemoryStream(rels));
            var target = doc.Root.Elements().FirstOrDefault(x => (string)x.Attribute("Id") == id)?.Attribute("Target")?.Value;
            return target == null ? null : (target.StartsWith("/") ? target.TrimStart('/') : "word/" + target);
        }
    }

    /// <summary>
    /// The text of a part of the document, where regex matches are found and handed to a callback.
    /// </summary>
    public class Range
    {
        private readonly Document _doc;
        private readonly XElement _root;

        internal Range(Document doc, XElement root)
        {
            _doc = doc;
            _root = root;
        }

        public string Text => Node.Wrap(_doc, _root).GetText();

        /// <summary>
        /// Finds the pattern in each paragraph's text (matches do not cross paragraphs) and calls the callback with
        /// the run where each match starts and the offset in it. ReplaceAction.Replace puts args.Replacement in
        /// place of the matched text; Skip leaves the text to the callback; Stop ends the search. Returns the
        /// number of matches replaced.
        /// </summary>
        public int Replace(Regex pattern, IReplacingCallback handler, bool isForward)
        {
            // The isForward argument is ignored, so matches are always found from the start of
            // each paragraph forward; Aspose.Words searches backward when it is false.
            int count = 0;
            foreach (var p in _root.Descendants(W.P).ToList())
            {
                int start = 0;
                while (true)
                {
                    string text = ParagraphText(p, out var map);
                    if (start > text.Length) break;
                    var m = pattern.Match(text, start);
                    if (!m.Success) break;
                    if (m.Length == 0) { start = m.Index + 1; continue; }
                    var (run, offset) = map.Locate(m.Index);
                    if (run == null) break;
                    var args = new ReplacingArgs(m, Node.Wrap(_doc, run), offset);
                    var action = handler == null ? ReplaceAction.Replace : handler.Replacing(args);
                    if (action == ReplaceAction.Stop) return count;
                    if (action == ReplaceAction.Replace)
                    {
                        ReplaceText(p, m.Index, m.Length, args.Replacement ?? string.Empty);
                        count++;
                    }
                    string after = ParagraphText(p, out _);
                    start = Math.Max(m.Index + 1, m.Index + m.Length + (after.Length - text.Length));
                }
            }
            return count;
        }

        public int Replace(string pattern, string replacement)
        {
            return Replace(new Regex(Regex.Escape(pattern)), new FixedReplacement(replacement), true);
        }

        private class FixedReplacement : IReplacingCallback
        {
            private readonly string _text;
            public FixedReplacement(string text) { _text = text; }
            public ReplaceAction Replacing(ReplacingArgs args) { args.Replacement = _text; return ReplaceAction.Replace; }
        }

        internal class RunMap
        {
            public readonly List<(XElement run, int start, int length)> Runs = new List<(XElement, int, int)>();

            public (XElement, int) Locate(int index)
            {
                foreach (var r in Runs)
                    if (index >= r.start && index < r.start + r.length) return (r.run, index - r.start);
                return (null, 0);
            }
        }

        /// <summary>
        /// The text of a paragraph's own runs (nested tables and paragraphs excluded), with where each run sits.
        /// </summary>
        internal static string ParagraphText(XElement p, out RunMap map)
        {
            map = new RunMap();
            var sb = new System.Text.StringBuilder();
            foreach (var r in p.Descendants(W.R).Where(r => r.Ancestors(W.P).First() == p))
            {
                string t = new Run(null, r).Text;
                map.Runs.Add((r, sb.Length, t.Length));
                sb.Append(t);
            }
            return sb.ToString();
        }

        /// <summary>
        /// Puts text in place of [index, index+length) of the paragraph: into the first run touched; the rest of
        /// the span is cut from the following runs.
        /// </summary>
        private static void ReplaceText(XElement p, int index, int length, string replacement)
        {
            ParagraphText(p, out var map);
            bool first = true;
            int end = index + length;
            foreach (var (r, start, len) in map.Runs)
            {
                int rs = start, re = start + len;
                if (re <= index || rs >= end) continue;
                var run = new Run(null, r);
                string t = run.Text;
                int cutFrom = Math.Max(index, rs) - rs, cutTo = Math.Min(end, re) - rs;
                run.Text = t.Substring(0, cutFrom) + (first ? replacement : "") + t.Substring(cutTo);
                first = false;
            }
        }
    }
}

namespace Aspose.Words.Replacing
{
    public enum ReplaceAction
    {
        Replace,
        Skip,
        Stop
    }

    public interface IReplacingCallback
    {
        ReplaceAction Replacing(ReplacingArgs args);
    }

    public class ReplacingArgs
    {
        internal ReplacingArgs(Match match, Node matchNode, int matchOffset)
        {
            Match = match;
            MatchNode = matchNode;
            MatchOffset = matchOffset;
        }

        public Match Match { get; }

        public Node MatchNode { get; }

        public int MatchOffset { get; }

        public string Replacement { get; set; }
    }
}

namespace Aspose.Words.Saving
{
    public enum PdfCompliance
    {
        Pdf17,
        PdfA1a,
        PdfA1b
    }

    public abstract class SaveOptions
    {
    }

    public class PdfSaveOptions : SaveOptions
    {
        public PdfCompliance Compliance { get; set; }
    }
}
