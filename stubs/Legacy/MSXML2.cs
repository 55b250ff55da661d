// Stands in for MSXML2 (the MSXML 4 DOM): DOMDocument40, IXMLDOMNode, IXMLDOMNodeList and the
// members CXMLParser calls, on System.Xml. The document registers the ProgId "Microsoft.XMLDOM",
// so CXMLParser's own CreateObject("Microsoft.XMLDOM") makes one.
using System.Collections;
using System.Linq;
using System.Runtime.InteropServices;
using System.Xml;

namespace MSXML2
{
    [ProgId("Microsoft.XMLDOM")]
    public class DOMDocument40
    {
        XmlDocument doc = new XmlDocument { XmlResolver = null };

        public bool resolveExternals { get; set; }
        public IXMLDOMParseError parseError { get; private set; } = new IXMLDOMParseError();

        public bool loadXML(string bstrXML)
        {
            doc = new XmlDocument { XmlResolver = resolveExternals ? new XmlUrlResolver() : null };
            parseError = new IXMLDOMParseError();
            try { doc.LoadXml(bstrXML); return true; }
            catch (XmlException e)
            {
                doc = new XmlDocument();
                parseError = new IXMLDOMParseError { reason = e.Message, line = e.LineNumber, linepos = e.LinePosition };
                return false;
            }
        }

        public IXMLDOMNodeList getElementsByTagName(string tagName)
        {
            return new IXMLDOMNodeList(doc.GetElementsByTagName(tagName));
        }
    }

    public class IXMLDOMParseError
    {
        public string reason { get; internal set; } = "";
        public int line { get; internal set; }
        public int linepos { get; internal set; }
    }

    public class IXMLDOMNode
    {
        readonly XmlNode node;

        internal IXMLDOMNode(XmlNode node) { this.node = node; }

        internal static IXMLDOMNode Wrap(XmlNode node) { return node == null ? null : new IXMLDOMNode(node); }

        public string text { get { return node.InnerText; } }
        public string nodeName { get { return node.Name; } }
        public bool hasChildNodes { get { return node.HasChildNodes; } }
        public IXMLDOMNode parentNode { get { return Wrap(node.ParentNode); } }
        public IXMLDOMNodeList childNodes { get { return new IXMLDOMNodeList(node.ChildNodes); } }
        public IXMLDOMNamedNodeMap attributes { get { return node.Attributes == null ? null : new IXMLDOMNamedNodeMap(node.Attributes); } }
        public IXMLDOMNodeList selectNodes(string queryString) { return new IXMLDOMNodeList(node.SelectNodes(queryString)); }
    }

    public class IXMLDOMNodeList : IEnumerable
    {
        readonly XmlNodeList list;

        internal IXMLDOMNodeList(XmlNodeList list) { this.list = list; }

        public int length { get { return list.Count; } }

        // Nothing past the end, as MSXML gives.
        public IXMLDOMNode item(int index) { return IXMLDOMNode.Wrap(list[index]); }

        public IEnumerator GetEnumerator() { return list.Cast<XmlNode>().Select(IXMLDOMNode.Wrap).GetEnumerator(); }
    }

    public class IXMLDOMNamedNodeMap
    {
        readonly XmlAttributeCollection map;

        internal IXMLDOMNamedNodeMap(XmlAttributeCollection map) { this.map = map; }

        public IXMLDOMNode getNamedItem(string name) { return IXMLDOMNode.Wrap(map.GetNamedItem(name)); }
    }
}
