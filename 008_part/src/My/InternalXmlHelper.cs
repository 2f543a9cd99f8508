/*
 * Static helpers over System.Xml.Linq read and write element values and attributes, either on one
 * element or on a sequence of elements: the reads take the first element, and the writes touch
 * each element. CreateNamespaceAttribute builds a namespace declaration and annotates it with its
 * XNamespace. RemoveNamespaceAttributes later uses that annotation to strip the declarations of
 * the given namespaces from an element. RemoveNamespaceAttributesClosure holds a namespace array
 * so the same removal can be applied through its instance methods. GetNamespace caches an
 * XNamespace in a variable owned by the caller.
 */
namespace Скобки.My
{
    [global::System.Diagnostics.DebuggerNonUserCode()]
    [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
    sealed partial class InternalXmlHelper
    {

        /// <summary>
        /// The constructor is private and every member is static, so the class is never
        /// instantiated from outside.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
        private InternalXmlHelper()
        {
        }

        static public string get_Value(global::System.Collections.Generic.IEnumerable<global::System.Xml.Linq.XElement> source)
        {
            // The loop returns during its first pass, so only the first element is read; an empty
            // sequence falls through to null.
            foreach (global::System.Xml.Linq.XElement element in source)
            {
                return element.Value;
            }

            return null;
        }

        /// <summary>
        /// Assigns the specified XML value to each XML element in the sequence.
        /// </summary>
        /// <param name="value">The XML value to assign.</param>
        static public void set_Value(global::System.Collections.Generic.IEnumerable<global::System.Xml.Linq.XElement> source, string value)
        {
            foreach (global::System.Xml.Linq.XElement element in source)
                element.Value = value;
        }

        /// <summary>
        /// Returns the value of the specified XML attribute of the first XML element in the sequence.
        /// </summary>
        /// <param name="name">The name of the XML attribute.</param>
        static public string get_AttributeValue(global::System.Collections.Generic.IEnumerable<global::System.Xml.Linq.XElement> source, global::System.Xml.Linq.XName name)
        {
            // Only the first element is consulted, and an empty sequence gives null.
            foreach (global::System.Xml.Linq.XElement element in source)
            {
                // The explicit string conversion of a missing attribute yields null, so null means
                // either an empty sequence or an absent attribute.
                return (string)element.Attribute(name);
            }

            return null;
        }

        /// <summary>
        /// Assigns the value of the specified XML attribute of each XML element in the sequence.
        /// </summary>
        /// <param name="name">The name of the XML attribute.</param>
        /// <param name="value">The value to assign.</param>
        static public void set_AttributeValue(global::System.Collections.Generic.IEnumerable<global::System.Xml.Linq.XElement> source, global::System.Xml.Linq.XName name, string value)
        {
            // XElement.SetAttributeValue with a null value removes the attribute, so passing null
            // deletes it from every element.
            foreach (global::System.Xml.Linq.XElement element in source)
                element.SetAttributeValue(name, value);
        }

        /// <summary>
        /// Returns the value of the specified XML attribute of the XML element. 
        /// </summary>
        static public string get_AttributeValue(global::System.Xml.Linq.XElement source, global::System.Xml.Linq.XName name)
        {
            // Yields null when the element has no attribute of that name.
            return (string)source.Attribute(name);
        }

        /// <summary>
        /// Assigns the value of the specified XML attribute of the XML element.
        /// </summary>
        static public void set_AttributeValue(global::System.Xml.Linq.XElement source, global::System.Xml.Linq.XName name, string value)
        {
            // A null value removes the attribute instead of setting it.
            source.SetAttributeValue(name, value);
        }

        [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
        static public global::System.Xml.Linq.XAttribute CreateAttribute(global::System.Xml.Linq.XName name, object value)
        {
            // Null content is ignored when added to an XContainer, so returning null here makes a
            // null value produce no attribute at all.
            if (value == null)
                return null;

            return new global::System.Xml.Linq.XAttribute(name, value);
        }

        [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
        static public global::System.Xml.Linq.XAttribute CreateNamespaceAttribute(global::System.Xml.Linq.XName name, global::System.Xml.Linq.XNamespace ns)
        {
            // The attribute's value is the namespace URI string, and the XNamespace object itself
            // rides along as an annotation.
            global::System.Xml.Linq.XAttribute a = new global::System.Xml.Linq.XAttribute(name, ns.NamespaceName);
            // RemoveNamespaceAttributes picks out declarations by this annotation, so a
            // declaration made without it is never removed there.
            a.AddAnnotation(ns);

            return a;
        }

        [global::System.Diagnostics.DebuggerNonUserCode()]
        [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
        sealed class RemoveNamespaceAttributesClosure
        {
            /// <summary>
            /// Set once in the constructor and passed unchanged to every removal call.
            /// </summary>
            private readonly global::System.Xml.Linq.XNamespace[] m_ns;

            [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
            internal RemoveNamespaceAttributesClosure(global::System.Xml.Linq.XNamespace[] ns) => m_ns = ns;

            [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
            internal global::System.Xml.Linq.XElement ProcessXElement(global::System.Xml.Linq.XElement elem)
            {
                return InternalXmlHelper.RemoveNamespaceAttributes(m_ns, elem);
            }

            [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
            internal object ProcessObject(object obj)
            {
                // Anything that is not an XElement, including null, is returned untouched.
                global::System.Xml.Linq.XElement elem = obj as global::System.Xml.Linq.XElement;
                if (elem != null)
                    return InternalXmlHelper.RemoveNamespaceAttributes(m_ns, elem);

                return obj;
            }
        }

        [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
        static public object RemoveNamespaceAttributes(global::System.Xml.Linq.XNamespace[] ns, object obj)
        {
            // A null namespace array or object skips all work and returns obj as given.
            if (ns != null && obj != null)
            {
                global::System.Xml.Linq.XElement elem = obj as global::System.Xml.Linq.XElement;
                if (elem != null)
                    return RemoveNamespaceAttributes(ns, elem);

                // Checked only after the XElement test, so an element goes to the single-element
                // overload.
                global::System.Collections.IEnumerable ie = obj as global::System.Collections.IEnumerable;
                if (ie != null)
                    return RemoveNamespaceAttributes(ns, ie);
            }

            return obj;
        }

        [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
        static public global::System.Xml.Linq.XElement RemoveNamespaceAttributes(global::System.Xml.Linq.XNamespace[] ns, global::System.Xml.Linq.XElement e)
        {
            if (ns != null && e != null)
            {
                // next is read before any removal because a removed attribute is detached from its
                // element, and its NextAttribute can no longer lead to the rest of the list.
                for (global::System.Xml.Linq.XAttribute a = e.FirstAttribute, next; a != null; a = next)
                {
                    next = a.NextAttribute;

                    if (a.IsNamespaceDeclaration)
                    {
                        // Declarations without an XNamespace annotation are kept.
                        global::System.Xml.Linq.XNamespace ans = a.Annotation<global::System.Xml.Linq.XNamespace>();
                        if (ans != null)
                        {
                            // Linear scan; an empty array gives iEnd of -1 and no passes.
                            for (int i = 0, iEnd = ns.Length - 1; i <= iEnd; i += 1)
                            {
                                // XNamespace objects are atomized, so equal namespace names
                                // compare equal here.
                                if (ans == ns[i])
                                {
                                    a.Remove();
                                    // The attribute is already gone, so checking the remaining
                                    // namespaces would do nothing.
                                    break;
                                }
                            }
                        }
                    }
                }
            }

            // The element is changed in place and the same instance is returned.
            return e;
        }

        [global::System.ComponentModel.EditorBrowsable(global::System.ComponentModel.EditorBrowsableState.Never)]
        static public global::System.Xml.Linq.XNamespace GetNamespace(ref global::System.Xml.Linq.XNamespace xns, string ns)
        {
            // The namespace is created only on the first call, while xns is null; later calls
            // return the cached object and ignore ns, so a variable first filled with "urn:a"
            // keeps "urn:a" even if a later call passes "urn:b".
            if (xns == null)
                xns = global::System.Xml.Linq.XNamespace.Get(ns);

            return xns;
        }
    }
}
