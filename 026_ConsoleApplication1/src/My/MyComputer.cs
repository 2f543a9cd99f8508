/*
 * Holds two helpers. MyComputer is a Computer subclass with only a hidden parameterless
 * constructor. InternalXmlHelper is a static helper for LINQ to XML: it reads and writes the value
 * or an attribute of the first element of a sequence, and creates attributes. It builds namespace
 * declaration attributes tagged with their XNamespace, so that RemoveNamespaceAttributes can later
 * strip exactly those declarations when they match a given set. Its nested closure class keeps one
 * namespace set so that the same removal can be applied element by element.
 */
namespace ConsoleApplication1.My
{
    [
        global::System.CodeDom.Compiler.GeneratedCodeAttribute("MyTemplate", "8.0.0.0"),
        global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)
    ]
    internal class MyComputer : global::Microsoft.VisualBasic.Devices.Computer
    {
        [
            global::System.Diagnostics.DebuggerHiddenAttribute(),
            global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)
        ]
        public MyComputer() : base()
        {
        }
    }
}

namespace ConsoleApplication1.My
{
    /// <summary>
    /// This class supports the My infrastructure and is not intended to be used directly from your code.
    /// </summary>
    [
        global::System.Diagnostics.DebuggerNonUserCodeAttribute(),
        global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)
    ]
    internal sealed partial class InternalXmlHelper
    {
        /// <summary>
        /// The private constructor stops code outside the class from creating instances, so the
        /// class is used only through its static members.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        private InternalXmlHelper()
        {
        }
        /// <summary>
        /// Returns at the first element it meets, so only that element counts: for
        /// &lt;a&gt;x&lt;/a&gt;&lt;a&gt;y&lt;/a&gt; the result is "x". An empty sequence falls
        /// through to null.
        /// </summary>
        public static string get_Value(global::System.Collections.Generic.IEnumerable<global::System.Xml.Linq.XElement> source)
        {
            foreach (global::System.Xml.Linq.XElement elem in source)
            {
                return elem.Value;
            }

            return null;
        }
        /// <summary>
        /// Only the first element is changed; the break ends the loop after it. An empty sequence
        /// leaves nothing changed.
        /// </summary>
        public static void set_Value(global::System.Collections.Generic.IEnumerable<global::System.Xml.Linq.XElement> source, string value)
        {
            foreach (global::System.Xml.Linq.XElement elem in source)
            {
                elem.Value = value;
                break;
            }
        }
        /// <summary>
        /// The explicit string conversion of XAttribute gives null when the first element lacks the
        /// attribute, and an empty sequence also gives null, so callers cannot tell these two cases
        /// apart.
        /// </summary>
        public static string get_AttributeValue(global::System.Collections.Generic.IEnumerable<global::System.Xml.Linq.XElement> source, global::System.Xml.Linq.XName name)
        {
            foreach (global::System.Xml.Linq.XElement elem in source)
            {
                return (string)elem.Attribute(name);
            }

            return null;
        }
        /// <summary>
        /// Only the first element is touched. As with XElement.SetAttributeValue, a null value
        /// removes the attribute instead of setting it.
        /// </summary>
        public static void set_AttributeValue(global::System.Collections.Generic.IEnumerable<global::System.Xml.Linq.XElement> source, global::System.Xml.Linq.XName name, string value)
        {
            foreach (global::System.Xml.Linq.XElement elem in source)
            {
                elem.SetAttributeValue(name, value);
                break;
            }
        }
        /// <summary>
        /// Same lookup as the sequence form but on one element, so a missing attribute is the only
        /// way to get null.
        /// </summary>
        public static string get_AttributeValue(global::System.Xml.Linq.XElement source, global::System.Xml.Linq.XName name)
        {
            return (string)source.Attribute(name);
        }
        public static void set_AttributeValue(global::System.Xml.Linq.XElement source, global::System.Xml.Linq.XName name, string value)
        {
            source.SetAttributeValue(name, value);
        }
        /// <summary>
        /// A null value produces no attribute at all rather than an attribute with an empty value.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        public static global::System.Xml.Linq.XAttribute CreateAttribute(global::System.Xml.Linq.XName name, object value)
        {
            if (value == null)
            {
                return null;
            }

            return new global::System.Xml.Linq.XAttribute(name, value);
        }
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        public static global::System.Xml.Linq.XAttribute CreateNamespaceAttribute(global::System.Xml.Linq.XName name, global::System.Xml.Linq.XNamespace ns)
        {
            global::System.Xml.Linq.XAttribute attribute = new global::System.Xml.Linq.XAttribute(name, ns.NamespaceName);
            // The annotation keeps the XNamespace object on the attribute, and
            // RemoveNamespaceAttributes only recognises declarations that carry it.
            attribute.AddAnnotation(ns);
            return attribute;
        }
        /// <summary>
        /// An XElement goes to the element overload and any other IEnumerable to the overload
        /// taking that type; a null set, a null object or any other type comes back as it was.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        public static object RemoveNamespaceAttributes(global::System.Xml.Linq.XNamespace[] ns, object obj)
        {
            if (ns != null && obj != null)
            {
                global::System.Xml.Linq.XElement elem = obj as global::System.Xml.Linq.XElement;
                if (elem != null)
                {
                    return InternalXmlHelper.RemoveNamespaceAttributes(ns, elem);
                }

                global::System.Collections.IEnumerable xenum = obj as global::System.Collections.IEnumerable;
                if (xenum != null)
                {
                    return InternalXmlHelper.RemoveNamespaceAttributes(ns, xenum);
                }
            }

            return obj;
        }
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        public static global::System.Xml.Linq.XElement RemoveNamespaceAttributes(global::System.Xml.Linq.XNamespace[] ns, global::System.Xml.Linq.XElement e)
        {
            if (ns != null && e != null)
            {
                global::System.Xml.Linq.XAttribute attr = e.FirstAttribute;
                while (attr != null)
                {
                    // The next attribute is taken before any removal, because a removed attribute
                    // is detached from its element and can no longer lead the walk onward.
                    global::System.Xml.Linq.XAttribute next = attr.NextAttribute;
                    if (attr.IsNamespaceDeclaration)
                    {
                        // Declarations without the annotation, such as those not made by
                        // CreateNamespaceAttribute, are always kept.
                        global::System.Xml.Linq.XNamespace nsattr = attr.Annotation<global::System.Xml.Linq.XNamespace>();
                        if (nsattr != null)
                        {
                            for (int i = 0, loopTo = ns.Length - 1; i <= loopTo; i++)
                            {
                                // XNamespace instances are atomized, so == matches two namespaces
                                // with the same name; the break stops the scan once one match has
                                // removed the attribute.
                                if (nsattr == ns[i])
                                {
                                    attr.Remove();
                                    break;
                                }
                            }
                        }
                    }
                    attr = next;
                }
            }

            return e;
        }

        /// <summary>
        /// Fills the caller's cached namespace on the first call only; once xns is set, the ns
        /// string passed later is ignored and the stored object is returned.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        public static global::System.Xml.Linq.XNamespace GetNamespace(ref global::System.Xml.Linq.XNamespace xns, string ns)
        {
            if (xns is null)
            {
                xns = global::System.Xml.Linq.XNamespace.Get(ns);
            }

            return xns;
        }

        [
            global::System.Diagnostics.DebuggerNonUserCodeAttribute(),
            global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)
        ]
        private sealed class RemoveNamespaceAttributesClosure
        {
            /// <summary>
            /// The namespace set that both processing methods pass to RemoveNamespaceAttributes.
            /// </summary>
            private readonly global::System.Xml.Linq.XNamespace[] m_ns;

            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            internal RemoveNamespaceAttributesClosure(global::System.Xml.Linq.XNamespace[] ns)
            {
                m_ns = ns;
            }

            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            internal global::System.Xml.Linq.XElement ProcessXElement(global::System.Xml.Linq.XElement elem)
            {
                return InternalXmlHelper.RemoveNamespaceAttributes(m_ns, elem);
            }

            /// <summary>
            /// Unlike the top-level object overload, this one does not descend into enumerables:
            /// anything that is not an XElement is returned unchanged.
            /// </summary>
            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            internal object ProcessObject(object obj)
            {
                global::System.Xml.Linq.XElement elem = obj as global::System.Xml.Linq.XElement;
                if (elem != null)
                {
                    return InternalXmlHelper.RemoveNamespaceAttributes(m_ns, elem);
                }

                return obj;
            }
        }
    }
}
