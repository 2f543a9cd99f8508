/*
 * Helpers that read and write XML values and attributes through LINQ to XML, and that strip
 * namespace declarations. The sequence-based get and set methods act only on the first element of
 * a sequence and treat an empty sequence as having no value. CreateNamespaceAttribute tags each
 * declaration it builds with its XNamespace as an annotation, and RemoveNamespaceAttributes later
 * uses that annotation to decide which declarations to drop. GetNamespace fills a caller-held
 * field once, and the nested closure class stores a namespace array so element-by-element removal
 * can be run with a fixed set.
 */
namespace ConsoleApplication1.My {
    [System.Diagnostics.DebuggerNonUserCode()]
    [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
    internal sealed partial class InternalXmlHelper {
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        private InternalXmlHelper() {
        }
        [System.Runtime.CompilerServices.SpecialName()]
        public static string get_Value(global::System.Collections.Generic.IEnumerable<global::System.Xml.Linq.XElement> source) {
            // The loop returns on its first pass, so only the first element counts; an empty
            // sequence falls through to null.
            foreach (global::System.Xml.Linq.XElement element in source) {
                return element.Value;
            }
            return null;
        }
        [System.Runtime.CompilerServices.SpecialName()]
        public static void set_Value(global::System.Collections.Generic.IEnumerable<global::System.Xml.Linq.XElement> source, string value) {
            // Only the first element is changed; the break stops after one assignment, and an
            // empty sequence changes nothing.
            foreach (global::System.Xml.Linq.XElement element in source) {
                element.Value = value;
                break;
            }
        }
        [System.Runtime.CompilerServices.SpecialName()]
        public static string get_AttributeValue(global::System.Collections.Generic.IEnumerable<global::System.Xml.Linq.XElement> source, global::System.Xml.Linq.XName name) {
            foreach (global::System.Xml.Linq.XElement element in source) {
                // The explicit string conversion of XAttribute gives null when the attribute is
                // missing, so a missing attribute and an empty sequence both come back as null.
                return ((string)(element.Attribute(name)));
            }
            return null;
        }
        [System.Runtime.CompilerServices.SpecialName()]
        public static void set_AttributeValue(global::System.Collections.Generic.IEnumerable<global::System.Xml.Linq.XElement> source, global::System.Xml.Linq.XName name, string value) {
            foreach (global::System.Xml.Linq.XElement element in source) {
                // SetAttributeValue with a null value removes the attribute, so passing null
                // deletes it from the first element.
                element.SetAttributeValue(name, value);
                break;
            }
        }
        [System.Runtime.CompilerServices.SpecialName()]
        public static string get_AttributeValue(global::System.Xml.Linq.XElement source, global::System.Xml.Linq.XName name) {
            return ((string)(source.Attribute(name)));
        }
        [System.Runtime.CompilerServices.SpecialName()]
        public static void set_AttributeValue(global::System.Xml.Linq.XElement source, global::System.Xml.Linq.XName name, string value) {
            source.SetAttributeValue(name, value);
        }
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public static global::System.Xml.Linq.XAttribute CreateAttribute(global::System.Xml.Linq.XName name, object value) {
            // A null value yields no attribute at all rather than an attribute with an empty
            // value.
            if ((value == null)) {
                return null;
            }
            return new global::System.Xml.Linq.XAttribute(name, value);
        }
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public static global::System.Xml.Linq.XAttribute CreateNamespaceAttribute(global::System.Xml.Linq.XName name, global::System.Xml.Linq.XNamespace ns) {
            global::System.Xml.Linq.XAttribute attribute = new global::System.Xml.Linq.XAttribute(name, ns.NamespaceName);
            // The annotation is what RemoveNamespaceAttributes looks for; a declaration built
            // without it is never removed there.
            attribute.AddAnnotation(ns);
            return attribute;
        }
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public static object RemoveNamespaceAttributes(global::System.Xml.Linq.XNamespace[] ns, object obj) {
            if (((ns != null) 
                        && (obj != null))) {
                // An element goes to the element overload, any other enumerable to the sequence
                // overload; null arguments or other objects come back unchanged.
                global::System.Xml.Linq.XElement elem = (obj as global::System.Xml.Linq.XElement);
                if ((elem != null)) {
                    return InternalXmlHelper.RemoveNamespaceAttributes(ns, elem);
                }
                global::System.Collections.IEnumerable elements = (obj as global::System.Collections.IEnumerable);
                if ((elements != null)) {
                    return InternalXmlHelper.RemoveNamespaceAttributes(ns, elements);
                }
            }
            return obj;
        }
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public static global::System.Xml.Linq.XElement RemoveNamespaceAttributes(global::System.Xml.Linq.XNamespace[] ns, global::System.Xml.Linq.XElement e) {
            if (((ns != null) 
                        && (e != null))) {
                global::System.Xml.Linq.XAttribute attribute = e.FirstAttribute;
                while ((attribute != null)) {
                    // The next attribute is read before any removal, so the walk can still move on
                    // after the current attribute is detached.
                    global::System.Xml.Linq.XAttribute next = attribute.NextAttribute;
                    if (attribute.IsNamespaceDeclaration) {
                        // Only declarations carrying an XNamespace annotation, as made by
                        // CreateNamespaceAttribute, are candidates; others stay even if their URI
                        // matches.
                        global::System.Xml.Linq.XNamespace ans = attribute.Annotation<global::System.Xml.Linq.XNamespace>();
                        if ((ans != null)) {
                            for (int i = 0; (i < ns.Length); i = (i + 1)) {
                                // At most one removal per attribute: the break ends the search at
                                // the first matching entry in ns.
                                if ((ans == ns[i])) {
                                    attribute.Remove();
                                    break;
                                }
                            }
                        }
                    }
                    attribute = next;
                }
            }
            return e;
        }
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        public static global::System.Xml.Linq.XNamespace GetNamespace(ref global::System.Xml.Linq.XNamespace xns, string ns) {
            // The field is filled on the first call only; later calls return the cached namespace
            // and ignore the ns argument, even if it differs.
            if ((xns == null)) {
                xns = global::System.Xml.Linq.XNamespace.Get(ns);
            }
            return xns;
        }
        [System.Diagnostics.DebuggerNonUserCode()]
        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
        private sealed class RemoveNamespaceAttributesClosure {
            
            /// <summary>
            /// Set once in the constructor and shared by both processing methods, so every call
            /// uses the same namespace set.
            /// </summary>
            private readonly global::System.Xml.Linq.XNamespace[] m_ns;
            
            [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
            internal RemoveNamespaceAttributesClosure(global::System.Xml.Linq.XNamespace[] ns) {
                this.m_ns = ns;
            }
            
            [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
            internal global::System.Xml.Linq.XElement ProcessXElement(global::System.Xml.Linq.XElement elem) {
                return InternalXmlHelper.RemoveNamespaceAttributes(this.m_ns, elem);
            }
            
            /// <summary>
            /// Unlike the public object overload, anything that is not an element, sequences
            /// included, is returned as is.
            /// </summary>
            [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)]
            internal object ProcessObject(object obj) {
                global::System.Xml.Linq.XElement elem = (obj as global::System.Xml.Linq.XElement);
                if ((elem != null)) {
                    return InternalXmlHelper.RemoveNamespaceAttributes(this.m_ns, elem);
                }
                return obj;
            }
        }
    }
}
