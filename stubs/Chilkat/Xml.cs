// Stand-in for Chilkat's Xml component (Chilkat.Xml), over System.Xml, with only the members the
// program calls: load a file, and search the elements below a node for a leaf whose content matches.
using System;
using System.IO;
using System.Text.RegularExpressions;
using System.Xml;

namespace Chilkat
{
    public class Xml
    {
        private XmlElement node;

        public Xml() { }
        private Xml(XmlElement e) { node = e; }

        public string LastErrorText { get; private set; } = "";
        /// <summary>The element's name.</summary>
        public string Tag { get { return node == null ? "" : node.Name; } }

        public bool LoadXmlFile(string path)
        {
            try
            {
                var doc = new XmlDocument();
                using (Stream s = File.OpenRead(path)) doc.Load(s);
                node = doc.DocumentElement;
                LastErrorText = "";
                return true;
            }
            catch (Exception ex) { LastErrorText = "LoadXmlFile: " + path + ": " + ex.Message; return false; }
        }

        /// <summary>Another reference to this same node.</summary>
        public Xml GetSelf() { return new Xml(node); }

        /// <summary>
        /// The first element below this node, in document order after afterPtr (from the start when
        /// afterPtr is null or this node), that has no child elements and whose text matches
        /// contentPattern ('*' matches any run of characters); null when there is none.
        /// </summary>
        public Xml SearchAllForContent(Xml afterPtr, string contentPattern)
        {
            if (node == null) return null;
            var rx = new Regex("^" + Regex.Escape(contentPattern ?? "").Replace(@"\*", ".*") + "$", RegexOptions.Singleline);
            bool started = afterPtr == null || afterPtr.node == node;
            foreach (XmlElement e in node.GetElementsByTagName("*"))
            {
                if (!started) { started = e == afterPtr.node; continue; }
                if (e.SelectSingleNode("*") == null && rx.IsMatch(e.InnerText)) return new Xml(e);
            }
            return null;
        }
    }
}
