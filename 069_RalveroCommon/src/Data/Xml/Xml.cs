/*
 * Extension helpers for System.Xml: get-or-create lookups for child elements and attributes,
 * matched on both name and namespace URI, plus list copies of node and attribute collections that
 * let callers iterate while the tree changes.
 */
using System.Collections.Generic;
using System.Linq;
using System.Xml;

namespace Ralvero.Common.Data.Xml {

    #region XmlNodeMixIn
    public static class XmlNodeMixIn {
        
        #region GetOrAppend
        /// <summary>
        /// Returns the first child whose Name and NamespaceURI both match, otherwise appends a new
        /// element at the end; an empty namespaceUri means no namespace.
        /// </summary>
        public static XmlNode GetOrAppendChild(this XmlNode node, string name, string namespaceUri = "") {
            foreach(var node2 in node.ChildNodes.ToList()) {
                if(node2.Name == name && node2.NamespaceURI == namespaceUri) {
                    return node2;
                }
            }
            return node.AppendChild(name, namespaceUri);
        }
        #endregion

        #region 属性追加
        public static XmlNode AppendChild(this XmlNode node, string name, string namespaceUri = "") {
            // The node must belong to a document, since its OwnerDocument creates the element.
            return node.AppendChild(node.OwnerDocument.CreateElement(name, namespaceUri));
        }
        #endregion

        #region GetOrAppend
        public static XmlAttribute GetOrAppendAttribute(this XmlNode node, string name, string namespaceUri = "") {
            // Same lookup as GetOrAppendChild but over attributes, so node must be an element.
            foreach(var node2 in node.Attributes.ToList()) {
                if(node2.Name == name && node2.NamespaceURI == namespaceUri) {
                    return node2;
                }
            }
            return node.AppendAttribute(name, namespaceUri);
        }
        #endregion

        #region 属性追加
        public static XmlAttribute AppendAttribute(this XmlNode node, string name, string namespaceUri = "") {
            return node.Attributes.Append(node.OwnerDocument.CreateAttribute(name, namespaceUri));
        }
        #endregion

    }
    #endregion

    #region XmlNodeListMixIn
    public static class XmlNodeListMixIn {
        public static List<XmlNode> ToList(this XmlNodeList nodes) {
            // Copies the live XmlNodeList into a fixed list, so adding or removing nodes during
            // iteration does not shift it.
            return nodes.Cast<XmlNode>().ToList();
        }
    }
    #endregion

    #region XmlAttributeCollectionMixIn
    public static class XmlAttributeCollectionMixIn {
        public static List<XmlAttribute> ToList(this XmlAttributeCollection attributes) {
            return attributes.Cast<XmlAttribute>().ToList();
        }
    }
    #endregion
}
