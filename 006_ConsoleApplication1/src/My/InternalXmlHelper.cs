/*
 * Supplies static helpers for LINQ to XML element sequences and single elements. The getters and
 * setters touch only the first element of a sequence, and the getters return null when the
 * sequence is empty. CreateNamespaceAttribute tags each namespace declaration it builds with its
 * XNamespace as an annotation. The RemoveNamespaceAttributes overloads later look for that
 * annotation to strip matching declarations. The object overload dispatches to the element or
 * sequence overload, and sequences are processed lazily through a small closure class that carries
 * the namespace array.
 */
namespace ConsoleApplication1.My
{
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Linq;
    using System.Xml.Linq;

    [DebuggerNonUserCode()]
    [EditorBrowsable(EditorBrowsableState.Never)]
    internal static class InternalXmlHelper
    {
        [EditorBrowsable(EditorBrowsableState.Never)]
        public static string get_Value(System.Collections.Generic.IEnumerable<XElement> source)
        {
            foreach (var x in source)
            {
                return x.Value;
            }
            return default;
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static void set_Value(System.Collections.Generic.IEnumerable<XElement> source, string value)
        {
            foreach (var x in source)
            {
                x.Value = value;
                break;
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static string get_AttributeValue(System.Collections.Generic.IEnumerable<XElement> source, XName name)
        {
            foreach (var x in source)
            {
                // The explicit string conversion of XAttribute yields null when the attribute is
                // absent.
                return (string)x.Attribute(name);
            }
            return default;
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static void set_AttributeValue(System.Collections.Generic.IEnumerable<XElement> source, XName name, string value)
        {
            foreach (var x in source)
            {
                x.SetAttributeValue(name, value);
                break;
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static string get_AttributeValue(XElement source, XName name)
        {
            return (string)source.Attribute(name);
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static void set_AttributeValue(XElement source, XName name, string value)
        {
            source.SetAttributeValue(name, value);
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static XAttribute CreateAttribute(XName name, object value)
        {
            // A null value produces no attribute at all rather than an empty one.
            if (value is null)
                return default;
            return new XAttribute(name, System.Runtime.CompilerServices.RuntimeHelpers.GetObjectValue(value));
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static XAttribute CreateNamespaceAttribute(XName name, XNamespace ns)
        {
            var xa = new XAttribute(name, ns.NamespaceName);
            // Only attributes built here carry this annotation, and the removal code matches on
            // it.
            xa.AddAnnotation(ns);
            return xa;
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static object RemoveNamespaceAttributes(XNamespace[] ns, object obj)
        {
            // Arguments that are neither an XElement nor an IEnumerable, or any null argument,
            // come back unchanged.
            if (ns is object && obj is object)
            {
                var e = obj as XElement;
                if (e is object)
                    return RemoveNamespaceAttributes(ns, e);
                var enumerable = obj as System.Collections.IEnumerable;
                if (enumerable is object)
                    return RemoveNamespaceAttributes(ns, enumerable);
            }

            return obj;
        }

        [DebuggerNonUserCode()]
        [EditorBrowsable(EditorBrowsableState.Never)]
        private sealed class RemoveNamespaceAttributesClosure
        {
            /// <summary>
            /// Keeps the namespace array so the Select lambdas can reach it for each item.
            /// </summary>
            readonly XNamespace[] m_ns;

            [EditorBrowsable(EditorBrowsableState.Never)]
            internal RemoveNamespaceAttributesClosure(XNamespace[] ns) => m_ns = ns;

            [EditorBrowsable(EditorBrowsableState.Never)]
            internal XElement ProcessXElement(XElement elem)
            {
                return RemoveNamespaceAttributes(m_ns, elem);
            }

            [EditorBrowsable(EditorBrowsableState.Never)]
            internal object ProcessObject(object obj)
            {
                // Non-element items in a mixed sequence pass through untouched.
                if (obj is XElement element)
                    return RemoveNamespaceAttributes(m_ns, element);
                return obj;
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static System.Collections.IEnumerable RemoveNamespaceAttributes(XNamespace[] ns, System.Collections.IEnumerable obj)
        {
            if (ns is object && obj is object)
            {
                var closure = new RemoveNamespaceAttributesClosure(ns);
                var elements = obj as System.Collections.Generic.IEnumerable<XElement>;
                // Select is deferred, so nothing is removed until the result is enumerated, and
                // the removal runs again on each enumeration.
                if (elements is object)
                    return Enumerable.Select(elements, a => closure.ProcessXElement(a));
                return Enumerable.Select(Enumerable.Cast<object>(obj), a => closure.ProcessObject(a));
            }
            return obj;
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static XElement RemoveNamespaceAttributes(XNamespace[] ns, XElement e)
        {
            if (ns is object && e is object)
            {
                var a = e.FirstAttribute;
                while (a is object)
                {
                    // The next sibling is read before any Remove, because a detached attribute no
                    // longer links to its former neighbours.
                    var _attr = a.NextAttribute;
                    if (a.IsNamespaceDeclaration)
                    {
                        // Declarations without the annotation are kept even if their namespace
                        // name matches.
                        var ns0 = a.Annotation<XNamespace>();
                        if (ns0 is object)
                        {
                            var loopTo = ns.Length - 1;
                            for (int i = 0, loopTo1 = loopTo; i <= loopTo1; i++)
                            {
                                // XNamespace instances are atomised, so equal namespace names
                                // compare equal here through reference identity.
                                if (ns0 == ns[i])
                                {
                                    a.Remove();
                                    break;
                                }
                            }
                        }
                    }

                    a = _attr;
                }
            }

            // The element is changed in place and returned itself.
            return e;
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static XNamespace GetNamespace(ref XNamespace xns, string ns)
        {
            // Caches the namespace in the caller's field on first use; later calls return the
            // cached value and ignore ns.
            if (xns is null)
                xns = XNamespace.Get(ns);
            return xns;
        }
    }
}
