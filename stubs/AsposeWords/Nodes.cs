// Stand-in for Aspose.Words (not served): the document node tree, kept over the WordprocessingML elements of
// the .docx (w:body, w:p, w:r, w:tbl, w:tr, w:tc), with the members the callers use.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Xml.Linq;

namespace Aspose.Words
{
    public enum NodeType
    {
        Any,
        Document,
        Body,
        Paragraph,
        Run,
        Table,
        Row,
        Cell
    }

    internal static class W
    {
        public static readonly XNamespace Ns = "http://schemas.openxmlformats.org/wordprocessingml/2006/main";
        public static readonly XName Body = Ns + "body", P = Ns + "p", R = Ns + "r", T = Ns + "t", Tbl = Ns + "tbl", Tr = Ns + "tr", Tc = Ns + "tc",
            RPr = Ns + "rPr", Highlight = Ns + "highlight", Val = Ns + "val", Br = Ns + "br", Tab = Ns + "tab", Drawing = Ns + "drawing";
    }

    public class Node
    {
        private readonly Document _document;

        internal Node(Document document, XElement element)
        {
            _document = document;
            Element = element;
        }

        internal XElement Element { get; }

        /// <summary>The document the node belongs to (for the document itself, the document).</summary>
        public DocumentBase Document => _document ?? this as DocumentBase;

        public virtual NodeType NodeType => NodeType.Any;

        internal static Node Wrap(Document doc, XElement e)
        {
            if (e == null) return null;
            if (e.Name == W.P) return new Paragraph(doc, e);
            if (e.Name == W.R) return new Run(doc, e);
            if (e.Name == W.Tbl) return new Tables.Table(doc, e);
            if (e.Name == W.Tr) return new Tables.Row(doc, e);
            if (e.Name == W.Tc) return new Tables.Cell(doc, e);
            if (e.Name == W.Body) return new Body(doc, e);
            return new Node(doc, e);
        }

        internal Document Doc => (Document)Document;

        public CompositeNode ParentNode => Wrap(Doc, Element.Parent) as CompositeNode;

        public Node NextSibling => Wrap(Doc, Element.ElementsAfterSelf().FirstOrDefault());

        public Node PreviousSibling => Wrap(Doc, Element.ElementsBeforeSelf().LastOrDefault());

        /// <summary>
        /// A copy of this node (and, when deep, of everything under it) that belongs to no parent yet.
        /// </summary>
        public Node Clone(bool isCloneChildren)
        {
            // A shallow copy here keeps the element's attributes but drops child elements such as
            // w:pPr or w:rPr, so paragraph and run formatting is lost; in Aspose.Words a shallow
            // clone keeps the node's formatting.
            var copy = isCloneChildren ? new XElement(Element) : new XElement(Element.Name, Element.Attributes());
            return Wrap(Doc, copy);
        }

        /// <summary>
        /// The text of the node: run text, with a paragraph mark (\r) after each paragraph and a cell mark (\a)
        /// after each cell, as Aspose.Words gives it.
        /// </summary>
        public virtual string GetText()
        {
            var sb = new StringBuilder();
            AppendText(Element, sb);
            return sb.ToString();
        }

        internal static void AppendText(XElement e, StringBuilder sb)
        {
            if (e.Name == W.T) { sb.Append(e.Value); return; }
            if (e.Name == W.Br) { sb.Append('\v'); return; }
            if (e.Name == W.Tab) { sb.Append('\t'); return; }
            foreach (var c in e.Elements()) AppendText(c, sb);
            if (e.Name == W.P) sb.Append('\r');
            else if (e.Name == W.Tc) sb.Append('\a');
        }

        public override bool Equals(object obj) => obj is Node n && ReferenceEquals(n.Element, Element);

        public override int GetHashCode() => Element.GetHashCode();
    }

    public class CompositeNode : Node, IEnumerable<Node>
    {
        internal CompositeNode(Document document, XElement element) : base(document, element) { }

        /// <summary>
        /// Every XML child element is listed here, including property elements such as w:pPr and
        /// w:tblPr as plain nodes of NodeType.Any; Aspose.Words lists only document nodes. The same
        /// holds for FirstChild and LastChild.
        /// </summary>
        public NodeCollection ChildNodes => new NodeCollection(Doc, Element, null);

        public Node FirstChild => Wrap(Doc, Element.Elements().FirstOrDefault());

        public Node LastChild => Wrap(Doc, Element.Elements().LastOrDefault());

        public Node AppendChild(Node newChild)
        {
            Detach(newChild);
            Element.Add(newChild.Element);
            return newChild;
        }

        public Node InsertAfter(Node newChild, Node refChild)
        {
            Detach(newChild);
            if (refChild == null) Element.AddFirst(newChild.Element);
            else refChild.Element.AddAfterSelf(newChild.Element);
            return newChild;
        }

        public Node InsertBefore(Node newChild, Node refChild)
        {
            Detach(newChild);
            if (refChild == null) Element.Add(newChild.Element);
            else refChild.Element.AddBeforeSelf(newChild.Element);
            return newChild;
        }

        public int IndexOf(Node child)
        {
            int i = 0;
            // Only siblings with the same element name are counted here. Aspose.Words counts the
            // child among all child nodes, so the two can give different indexes.
            foreach (var e in Element.Elements().Where(x => SameKind(x, child.Element)))
            {
                if (ReferenceEquals(e, child.Element)) return i;
                i++;
            }
            return -1;
        }

        private static bool SameKind(XElement a, XElement b) => a.Name == b.Name;

        private static void Detach(Node n)
        {
            if (n.Element.Parent != null) n.Element.Remove();
        }

        public IEnumerator<Node> GetEnumerator() => ChildNodes.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>
    /// A live list of child nodes (optionally of one element name).
    /// </summary>
    public class NodeCollection : IEnumerable<Node>
    {
        private readonly Document _doc;
        private readonly XElement _parent;
        private readonly XName _name;

        internal NodeCollection(Document doc, XElement parent, XName name)
        {
            _doc = doc;
            _parent = parent;
            _name = name;
        }

        private IEnumerable<XElement> Items => _name == null ? _parent.Elements() : _parent.Elements(_name);

        public int Count => Items.Count();

        public Node this[int index] => Node.Wrap(_doc, Items.ElementAt(index));

        public void Clear()
        {
            foreach (var e in Items.ToList()) e.Remove();
        }

        public void Add(Node node)
        {
            if (node.Element.Parent != null) node.Element.Remove();
            var last = Items.LastOrDefault();
            if (last != null) last.AddAfterSelf(node.Element);
            else _parent.Add(node.Element);
        }

        public IEnumerator<Node> GetEnumerator() => Items.ToList().Select(e => Node.Wrap(_doc, e)).GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    /// <summary>
    /// The result of SelectNodes: a fixed list.
    /// </summary>
    public class NodeList : IEnumerable<Node>
    {
        private readonly List<Node> _nodes;

        internal NodeList(IEnumerable<Node> nodes) { _nodes = nodes.ToList(); }

        public int Count => _nodes.Count;

        public Node this[int index] => _nodes[index];

        public IEnumerator<Node> GetEnumerator() => _nodes.GetEnumerator();

        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }

    public class Body : CompositeNode
    {
        internal Body(Document doc, XElement e) : base(doc, e) { }
        public override NodeType NodeType => NodeType.Body;
    }

    public class Paragraph : CompositeNode
    {
        internal Paragraph(Document doc, XElement e) : base(doc, e) { }
        public override NodeType NodeType => NodeType.Paragraph;
    }

    public class Font
    {
        private readonly XElement _run;

        internal Font(XElement run) { _run = run; }

        /// <summary>
        /// The run's highlight (w:highlight), as a named colour; Color.Empty when none.
        /// </summary>
        public Color HighlightColor
        {
            get
            {
                var h = _run.Element(W.RPr)?.Element(W.Highlight)?.Attribute(W.Val)?.Value;
                if (string.IsNullOrEmpty(h) || h == "none") return Color.Empty;
                var c = Color.FromName(h);
                return c.IsKnownColor ? c : Color.Empty;
            }
            set
            {
                var rpr = _run.Element(W.RPr);
                if (value.IsEmpty)
                {
                    rpr?.Element(W.Highlight)?.Remove();
                    return;
                }
                if (rpr == null) { rpr = new XElement(W.RPr); _run.AddFirst(rpr); }
                var h = rpr.Element(W.Highlight);
                string name = char.ToLowerInvariant(value.Name[0]) + value.Name.Substring(1);
                if (h == null) rpr.Add(new XElement(W.Highlight, new XAttribute(W.Val, name)));
                else h.SetAttributeValue(W.Val, name);
            }
        }
    }

    public class Run : Node
    {
        internal Run(Document doc, XElement e) : base(doc, e) { }

        public Run(DocumentBase doc) : base((Document)doc, new XElement(W.R)) { }

        public Run(DocumentBase doc, string text) : this(doc) { Text = text; }

        public override NodeType NodeType => NodeType.Run;

        public Font Font => new Font(Element);

        /// <summary>
        /// The run's text. Setting it replaces the run's text, breaks and tabs; a vertical tab or a new line
        /// becomes a line break.
        /// </summary>
        public string Text
        {
            get
            {
                var sb = new StringBuilder();
                foreach (var c in Element.Elements()) AppendText(c, sb);
                return sb.ToString();
            }
            set
            {
                foreach (var c in Element.Elements().Where(x => x.Name == W.T || x.Name == W.Br || x.Name == W.Tab).ToList()) c.Remove();
                string text = value ?? string.Empty;
                var parts = text.Replace("\r\n", "\v").Replace('\n', '\v').Split('\v');
                for (int i = 0; i < parts.Length; i++)
                {
                    if (i > 0) Element.Add(new XElement(W.Br));
                    if (parts[i].Length > 0)
                        Element.Add(new XElement(W.T, new XAttribute(XNamespace.Xml + "space", "preserve"), parts[i]));
                }
            }
        }

        public override string GetText() => Text;
    }
}

namespace Aspose.Words.Tables
{
    public class Table : CompositeNode
    {
        internal Table(Document doc, XElement e) : base(doc, e) { }
        public override NodeType NodeType => NodeType.Table;
        public RowCollection Rows => new RowCollection(Doc, Element);
    }

    public class RowCollection : NodeCollection
    {
        internal RowCollection(Document doc, XElement table) : base(doc, table, W.Tr) { }
        public new Row this[int index] => (Row)base[index];
    }

    public class CellCollection : NodeCollection
    {
        internal CellCollection(Document doc, XElement row) : base(doc, row, W.Tc) { }
        public new Cell this[int index] => (Cell)base[index];
    }

    public class Row : CompositeNode
    {
        internal Row(Document doc, XElement e) : base(doc, e) { }
        public Row(DocumentBase doc) : base((Document)doc, new XElement(W.Tr)) { }
        public override NodeType NodeType => NodeType.Row;
        public CellCollection Cells => new CellCollection(Doc, Element);
        public Table ParentTable => ParentNode as Table;
    }

    public class Cell : CompositeNode
    {
        internal Cell(Document doc, XElement e) : base(doc, e) { }
        public override NodeType NodeType => NodeType.Cell;
        public Row ParentRow => ParentNode as Row;
    }
}
