namespace Задача_6.Belsadex.My {
    using System.Xml.Linq;
    using System.Linq.Expressions;
    using System;
    using System.Xml.XPath;
    using System.Xml.Schema;
    using System.Collections.Generic;
    using System.Diagnostics;
    
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
    internal sealed partial class InternalXmlHelper {
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
        private InternalXmlHelper() {
        }
        
        public static string get_Value(IEnumerable<XElement> source) {
            foreach (XElement Item in source) {
                return Item.Value;
            }
            return null;
        }
        
        public static void set_Value(IEnumerable<XElement> source, string value) {
            foreach (XElement Item in source) {
                Item.Value = value;
                break;
            }
        }
        
        public static string get_AttributeValue(IEnumerable<XElement> source, XName Name) {
            foreach (XElement Item in source) {
                return (string)Item.Attribute(Name);
            }
            return null;
        }
        
        public static void set_AttributeValue(IEnumerable<XElement> source, XName Name, string value) {
            foreach (XElement Item in source) {
                Item.SetAttributeValue(Name, value);
                break;
            }
        }
        
        public static string get_AttributeValue(XElement source, XName Name) {
            return (string)source.Attribute(Name);
        }
        
        public static void set_AttributeValue(XElement source, XName Name, string value) {
            source.SetAttributeValue(Name, value);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
        public static XAttribute CreateAttribute(XName Name, object value) {
            if ((value == null)) {
                return null;
            }
            return new XAttribute(Name, System.Runtime.CompilerServices.RuntimeHelpers.GetObjectValue(value));
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
        public static XAttribute CreateNamespaceAttribute(XName Name, XNamespace ns) {
            XAttribute Result = new XAttribute(Name, ns.NamespaceName);
            Result.AddAnnotation(ns);
            return Result;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
        public static object RemoveNamespaceAttributes(string[] inScopePrefixes, XNamespace[] inScopeNs, List<XAttribute> attributes, object obj) {
            if ((obj != null)) {
                XElement Elem = (obj as XElement);
                if ((Elem != null)) {
                    return RemoveNamespaceAttributes(inScopePrefixes, inScopeNs, attributes, Elem);
                }
                System.Collections.IEnumerable ie;
                ie = (obj as System.Collections.IEnumerable);
                if ((ie != null)) {
                    return RemoveNamespaceAttributes(inScopePrefixes, inScopeNs, attributes, ie);
                }
            }
            return obj;
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
        public static XElement RemoveNamespaceAttributes(string[] inScopePrefixes, XNamespace[] inScopeNs, List<XAttribute> attributes, XElement e) {
            if ((e != null)) {
                XAttribute nextA;
                XAttribute a = e.FirstAttribute;
                while ((a != null)) {
                    nextA = a.NextAttribute;
                    if (a.IsNamespaceDeclaration) {
                        XNamespace att_ns;
                        att_ns = a.Annotation<XNamespace>();
                        string att_prefix;
                        att_prefix = a.Name.LocalName;
                        if ((att_ns != null)) {
                            if (((inScopePrefixes != null) 
                                        && (inScopeNs != null))) {
                                int len;
                                len = (inScopePrefixes.Length - 1);
                                for (int i = 0; i <= len; i++) {
                                    string pre;
                                    pre = inScopePrefixes[i];
                                    XNamespace ns1;
                                    ns1 = inScopeNs[i];
                                    if (att_prefix.Equals(pre)) {
                                        // Found one
                                        if ((att_ns == ns1)) {
                                            // the node's NS declaration is the same as one of
                                            // the NS declarations on this node or ancestors
                                            // so remove it
                                            a.Remove();
                                        }
                                        a = null;
                                        break;
                                    }
                                }
                            }
                            if ((a != null)) {
                                if ((attributes != null)) {
                                    int len;
                                    len = (attributes.Count - 1);
                                    for (int j = 0; j <= len; j++) {
                                        XAttribute att;
                                        att = attributes[j];
                                        string prefix;
                                        prefix = att.Name.LocalName;
                                        XNamespace ns1;
                                        ns1 = att.Annotation<XNamespace>();
                                        if ((ns1 != null)) {
                                            if (att_prefix.Equals(prefix)) {
                                                if ((att_ns == ns1)) {
                                                    a.Remove();
                                                }
                                                a = null;
                                                break;
                                            }
                                        }
                                    }
                                }
                                if ((a != null)) {
                                    a.Remove();
                                    attributes.Add(a);
                                }
                            }
                        }
                    }
                    a = nextA;
                }
            }
            return e;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
        private sealed class RemoveNamespaceAttributesClosure {
            
            private readonly string[] m_inScopePrefixes;
            
            private readonly XNamespace[] m_inScopeNs;
            
            private readonly List<XAttribute> m_attributes;
            
            [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
            internal RemoveNamespaceAttributesClosure(string[] inScopePrefixes, XNamespace[] inScopeNs, List<XAttribute> attributes) {
                m_inScopePrefixes = inScopePrefixes;
                m_inScopeNs = inScopeNs;
                m_attributes = attributes;
            }
            
            [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
            internal XElement ProcessXElement(XElement elem) {
                return InternalXmlHelper.RemoveNamespaceAttributes(m_inScopePrefixes, m_inScopeNs, m_attributes, elem);
            }
            
            [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Never)]
            internal object ProcessObject(object obj) {
                XElement elem = (obj as XElement);
                if ((elem != null)) {
                    return InternalXmlHelper.RemoveNamespaceAttributes(m_inScopePrefixes, m_inScopeNs, m_attributes, elem);
                }
                return obj;
            }
        }
    }
}
