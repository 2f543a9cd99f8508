/*
 * Static helpers that read and write element and attribute values on XElement sequences and single
 * elements, create attributes, and strip namespace-declaration attributes. The sequence getters
 * and setters act only on the first element; on an empty sequence the getters return null and the
 * setters do nothing. CreateNamespaceAttribute tags each attribute it makes with its XNamespace as
 * an annotation, and RemoveNamespaceAttributes later uses that annotation to decide which
 * declarations to drop. The nested closure class holds a namespace array so the same removal can
 * be applied item by item.
 */
using Microsoft.VisualBasic;
using System.Collections;
using System;
using System.Xml.Linq;
using System.Collections.Generic;
using System.Runtime.CompilerServices;
namespace ConsoleApplication1.My
{
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
    internal sealed partial class InternalXmlHelper
    {
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        private InternalXmlHelper()
        {
        }
        public static string get_Value(IEnumerable<XElement> source)
        {
            foreach (XElement element in source)
                return element.Value;
            return null;
        }

        public static void set_Value(IEnumerable<XElement> source, string value)
        {
            foreach (XElement element in source)
            {
                element.Value = value;
                return;
            }
        }

        public static string get_AttributeValue(IEnumerable<XElement> source, XName name)
        {
            // The explicit string conversion of a missing attribute yields null, so a first
            // element lacking the attribute also gives null.
            foreach (XElement element in source)
                return (string)element.Attribute(name);
            return null;
        }

        public static void set_AttributeValue(IEnumerable<XElement> source, XName name, string value)
        {
            foreach (XElement element in source)
            {
                // SetAttributeValue with a null value removes the attribute, so passing null
                // deletes it from the first element.
                element.SetAttributeValue(name, value);
                return;
            }
        }
        public static string get_AttributeValue(XElement source, XName name)
        {
            return (string)source.Attribute(name);
        }

        public static void set_AttributeValue(XElement source, XName name, string value)
        {
            source.SetAttributeValue(name, value);
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        public static XAttribute CreateAttribute(XName name, object value)
        {
            // A null value produces no attribute at all rather than an empty one; GetObjectValue
            // hands back a boxed copy when the value is a value type.
            return value == null ? null : new XAttribute(name, RuntimeHelpers.GetObjectValue(value));
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        public static XAttribute CreateNamespaceAttribute(XName name, XNamespace ns)
        {
            XAttribute r = new XAttribute(name, ns.NamespaceName);
            r.AddAnnotation(ns);
            return r;
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        public static object RemoveNamespaceAttributes(XNamespace[] ns, object obj)
        {
            // An element is cleaned in place and returned; null arguments, or objects that are
            // neither an element nor enumerable, come back unchanged.
            if (ns != null && obj != null)
            {
                XElement elem = obj as XElement;
                if (elem != null)
                    return RemoveNamespaceAttributes(ns, elem);
                var objs = obj as IEnumerable;
                if (objs != null)
                    return RemoveNamespaceAttributes(ns, objs);
            }
            return obj;
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        public static XElement RemoveNamespaceAttributes(XNamespace[] ns, XElement e)
        {
            if (ns != null && e != null)
            {
                XAttribute n, a = e.FirstAttribute;
                while (a != null)
                {
                    // The next attribute is read before a possible Remove, because a removed
                    // attribute is detached and its NextAttribute would no longer lead onward.
                    n = a.NextAttribute;
                    if (a.IsNamespaceDeclaration)
                    {
                        XNamespace xns = a.Annotation<XNamespace>();
                        if (xns != null)
                            checked
                            {
                                int i = default(int);
                                var loopTo = ns.Length - 1;
                                for (i = 0; i <= loopTo; i++)
                                {
                                    // Matching is by reference, but XNamespace.Get returns the
                                    // same instance for equal names, so equal namespaces still
                                    // match; declarations without an annotation are never removed.
                                    if ((object)xns == ns[i])
                                    {
                                        a.Remove();
                                        break;
                                    }
                                }
                            }
                    }

                    a = n;
                }
            }
            return e;
        }

        [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
        public static XNamespace GetNamespace(ref XNamespace xns, string ns)
        {
            // Caches the namespace in the caller's variable on first use; later calls return the
            // stored instance and ignore ns.
            if ((object)xns == null)
                xns = XNamespace.Get(ns);
            return xns;
        }

        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
        private sealed class RemoveNamespaceAttributesClosure
        {
            private readonly XNamespace[] m_ns;

            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            internal RemoveNamespaceAttributesClosure(XNamespace[] ns)
            {
                m_ns = ns;
            }

            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            internal XElement ProcessXElement(XElement elem)
            {
                return InternalXmlHelper.RemoveNamespaceAttributes(m_ns, elem);
            }

            [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Never)]
            internal object ProcessObject(object obj)
            {
                // Only elements pass through the removal here; any other object, enumerable or
                // not, is returned as it is, unlike the top-level object overload.
                XElement elem = obj as XElement;
                if (elem != null)
                    return InternalXmlHelper.RemoveNamespaceAttributes(m_ns, elem);
                return obj;
            }
        }
    }
}
