// Stand-in for MSXML2 (MSXML 6.0 DOM: DOMDocument60, IXMLDOMNode and the lists and maps the program uses),
// handing on to System.Xml. Nodes keep one wrapper each, so `Is` compares as with the COM objects;
// a node from another document is moved in (as MSXML allows) instead of refused.
using System;
using System.Collections;
using System.IO;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Text;
using System.Xml;

namespace MSXML2
{
    public class IXMLDOMNode
    {
        static readonly ConditionalWeakTable<XmlNode, IXMLDOMNode> wrappers = new ConditionalWeakTable<XmlNode, IXMLDOMNode>();
        internal XmlNode Node;

        internal IXMLDOMNode(XmlNode node) { Node = node; }

        internal static IXMLDOMNode Wrap(XmlNode n)
        {
            if (n == null) return null;
            IXMLDOMNode w;
            if (wrappers.TryGetValue(n, out w)) return w;
            switch (n.NodeType)
            {
                case XmlNodeType.Element: w = new IXMLDOMElement(n); break;
                case XmlNodeType.ProcessingInstruction:
                case XmlNodeType.XmlDeclaration: w = new IXMLDOMProcessingInstruction(n); break;
                default: w = new IXMLDOMNode(n); break;
            }
            wrappers.Add(n, w);
            return w;
        }

        /// <summary>Points this wrapper at another node (a document that was loaded anew).</summary>
        internal void Rebind(XmlNode n)
        {
            wrappers.Remove(Node);
            Node = n;
            wrappers.Add(n, this);
        }

        /// <summary>Brings a node of another document into this one (removing it there), keeping its wrapper.</summary>
        internal XmlNode Adopt(IXMLDOMNode child)
        {
            XmlDocument doc = Node as XmlDocument ?? Node.OwnerDocument;
            XmlNode n = child.Node;
            if (n.OwnerDocument == doc) return n;
            if (n.ParentNode != null) n.ParentNode.RemoveChild(n);
            child.Rebind(doc.ImportNode(n, true));
            return child.Node;
        }

        public IXMLDOMNodeList childNodes { get { return new IXMLDOMNodeList(Node.ChildNodes); } }
        public IXMLDOMNamedNodeMap attributes { get { return Node.Attributes == null ? null : new IXMLDOMNamedNodeMap(this); } }
        public IXMLDOMNode firstChild { get { return Wrap(Node.FirstChild); } }
        public string nodeName { get { return Node.Name; } }
        public string baseName { get { return Node.LocalName; } }

        public object nodeValue
        {
            get { return Node.Value; }
            set { Node.Value = value == null ? null : Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture); }
        }

        /// <summary>The text of the node and its descendants, trimmed as MSXML gives it.</summary>
        public string text
        {
            get { return Node.NodeType == XmlNodeType.Attribute ? Node.Value : Node.InnerText.Trim(); }
            set { if (Node.NodeType == XmlNodeType.Attribute) Node.Value = value; else Node.InnerText = value; }
        }

        public virtual string xml { get { return Node.OuterXml; } }

        public IXMLDOMNode selectSingleNode(string queryString) { return Wrap(Node.SelectSingleNode(queryString)); }

        public IXMLDOMNode appendChild(IXMLDOMNode newChild)
        {
            return Wrap(Node.AppendChild(Adopt(newChild)));
        }

        /// <summary>Inserts before refChild, or at the end when refChild is Nothing.</summary>
        public IXMLDOMNode insertBefore(IXMLDOMNode newChild, object refChild)
        {
            XmlNode n = Adopt(newChild);
            var r = refChild as IXMLDOMNode;
            return Wrap(r == null ? Node.AppendChild(n) : Node.InsertBefore(n, r.Node));
        }

        public IXMLDOMNode removeChild(IXMLDOMNode childNode) { return Wrap(Node.RemoveChild(childNode.Node)); }

        public IXMLDOMNode replaceChild(IXMLDOMNode newChild, IXMLDOMNode oldChild)
        {
            return Wrap(Node.ReplaceChild(Adopt(newChild), oldChild.Node));
        }

        public IXMLDOMNode cloneNode(bool deep) { return Wrap(Node.CloneNode(deep)); }
    }

    public class IXMLDOMElement : IXMLDOMNode
    {
        internal IXMLDOMElement(XmlNode node) : base(node) { }
        public IXMLDOMNodeList getElementsByTagName(string tagName)
        {
            return new IXMLDOMNodeList(((XmlElement)Node).GetElementsByTagName(tagName));
        }
    }

    public class IXMLDOMProcessingInstruction : IXMLDOMNode
    {
        internal IXMLDOMProcessingInstruction(XmlNode node) : base(node) { }
    }

    /// <summary>A live list of nodes; an index past the end gives Nothing.</summary>
    public class IXMLDOMNodeList : IEnumerable
    {
        readonly XmlNodeList list;
        internal IXMLDOMNodeList(XmlNodeList list) { this.list = list; }
        public int length { get { return list.Count; } }
        public IXMLDOMNode this[int index] { get { return index < 0 ? null : IXMLDOMNode.Wrap(list[index]); } }
        public IEnumerator GetEnumerator() { foreach (XmlNode n in list) yield return IXMLDOMNode.Wrap(n); }
    }

    public class IXMLDOMNamedNodeMap : IEnumerable
    {
        readonly IXMLDOMNode owner;
        internal IXMLDOMNamedNodeMap(IXMLDOMNode owner) { this.owner = owner; }
        XmlAttributeCollection map { get { return owner.Node.Attributes; } }
        public int length { get { return map.Count; } }
        public IXMLDOMNode this[int index] { get { return IXMLDOMNode.Wrap(index >= 0 && index < map.Count ? map[index] : null); } }
        public IXMLDOMNode getNamedItem(string name) { return IXMLDOMNode.Wrap(map.GetNamedItem(name)); }
        public IXMLDOMNode setNamedItem(IXMLDOMNode newItem)
        {
            return IXMLDOMNode.Wrap(map.SetNamedItem(owner.Adopt(newItem)));
        }
        public IXMLDOMNode removeNamedItem(string name) { return IXMLDOMNode.Wrap(map.RemoveNamedItem(name)); }
        public IEnumerator GetEnumerator() { foreach (XmlNode n in map) yield return IXMLDOMNode.Wrap(n); }
    }

    public class IXMLDOMParseError
    {
        internal IXMLDOMParseError(int code) { errorCode = code; }
        /// <summary>0 when the last load parsed, else non-zero.</summary>
        public int errorCode { get; private set; }
    }

    public class DOMDocument60 : IXMLDOMNode
    {
        IXMLDOMParseError error = new IXMLDOMParseError(0);

        public DOMDocument60() : this(new XmlDocument()) { }
        DOMDocument60(XmlDocument doc) : base(doc) { }

        XmlDocument Doc { get { return (XmlDocument)Node; } }

        /// <summary>Loading is always synchronous here.</summary>
        public bool async { get; set; }
        public IXMLDOMParseError parseError { get { return error; } }
        public string url { get; private set; }
        public IXMLDOMElement documentElement { get { return (IXMLDOMElement)Wrap(Doc.DocumentElement); } }

        /// <summary>The document as MSXML writes it: each top-level node on its own line.</summary>
        public override string xml
        {
            get
            {
                var sb = new StringBuilder();
                foreach (XmlNode n in Doc.ChildNodes) sb.Append(n.OuterXml).Append("\r\n");
                return sb.ToString();
            }
        }

        public bool load(object xmlSource)
        {
            string path = Convert.ToString(xmlSource);
            if (path.StartsWith("file:///", StringComparison.OrdinalIgnoreCase)) path = path.Substring(8);
            var doc = new XmlDocument();
            try
            {
                doc.Load(path);
            }
            catch (Exception ex) when (ex is XmlException || ex is IOException || ex is UnauthorizedAccessException || ex is ArgumentException || ex is NotSupportedException)
            {
                error = new IXMLDOMParseError(ex is XmlException ? -1072896760 : -2146697210);
                return false;
            }
            Replace(doc);
            url = "file:///" + Path.GetFullPath(path).Replace('\\', '/');
            error = new IXMLDOMParseError(0);
            return true;
        }

        public bool loadXML(string bstrXML)
        {
            var doc = new XmlDocument();
            try
            {
                doc.LoadXml(bstrXML);
            }
            catch (XmlException)
            {
                error = new IXMLDOMParseError(-1072896760);
                return false;
            }
            Replace(doc);
            error = new IXMLDOMParseError(0);
            return true;
        }

        void Replace(XmlDocument loaded) { Rebind(loaded); }

        /// <summary>
        /// Writes the document in the encoding its declaration names: to a file name, a Stream, or a text
        /// stream object that has WriteText (as an ADODB.Stream has).
        /// </summary>
        public void save(object destination)
        {
            string text = xml;
            if (destination is string path)
            {
                File.WriteAllText(path, text, DeclaredEncoding());
            }
            else if (destination is Stream s)
            {
                byte[] b = DeclaredEncoding().GetBytes(text);
                s.Write(b, 0, b.Length);
            }
            else
            {
                destination.GetType().InvokeMember("WriteText", BindingFlags.InvokeMethod | BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase, null, destination, new object[] { text });
            }
        }

        Encoding DeclaredEncoding()
        {
            var decl = Doc.FirstChild as XmlDeclaration;
            if (decl != null && !string.IsNullOrEmpty(decl.Encoding)) return Encoding.GetEncoding(decl.Encoding);
            return new UTF8Encoding(false);
        }

        public IXMLDOMElement createElement(string tagName) { return (IXMLDOMElement)Wrap(Doc.CreateElement(tagName)); }
        public IXMLDOMNode createAttribute(string name) { return Wrap(Doc.CreateAttribute(name)); }
        public IXMLDOMNode createTextNode(string data) { return Wrap(Doc.CreateTextNode(data)); }

        /// <summary>target "xml" gives the XML declaration, as in MSXML.</summary>
        public IXMLDOMProcessingInstruction createProcessingInstruction(string target, string data)
        {
            if (string.Equals(target, "xml", StringComparison.OrdinalIgnoreCase))
            {
                var probe = new XmlDocument();
                probe.LoadXml("<?xml " + data + "?><r/>");
                var d = (XmlDeclaration)probe.FirstChild;
                return (IXMLDOMProcessingInstruction)Wrap(Doc.CreateXmlDeclaration(d.Version, d.Encoding, d.Standalone));
            }
            return (IXMLDOMProcessingInstruction)Wrap(Doc.CreateProcessingInstruction(target, data));
        }
    }

    /// <summary>The creatable class of DOMDocument60.</summary>
    public class DOMDocument60Class : DOMDocument60
    {
    }
}
