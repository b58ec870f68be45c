/*
 * Provides static LINQ to XML helpers for reading and writing element text and attributes over a
 * sequence of elements, for building attributes, and for stripping repeated namespace
 * declarations. The sequence readers use only the first element, while the writers change every
 * element. CreateNamespaceAttribute tags each declaration it builds with its XNamespace. The
 * RemoveNamespaceAttributes overloads look for that tag when deciding whether a declaration is
 * redundant. They also share a caller-owned list of declarations already lifted off elements, and
 * the nested closure carries that list with the in-scope prefixes so a one-argument method can run
 * the pass per item.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics;
using System.Xml.Linq;
namespace CAESARInstaller.My
{
    [EditorBrowsable(EditorBrowsableState.Never), DebuggerNonUserCode]
    internal sealed partial class InternalXmlHelper
    {
        [EditorBrowsable(EditorBrowsableState.Never)]
        private InternalXmlHelper()
        {
        }

        /// <summary>
        /// Only the first element counts; an empty sequence gives null rather than an empty string.
        /// </summary>
        public static string get_Value(IEnumerable<XElement> source)
        {
            using (IEnumerator<XElement> enumerator = source.GetEnumerator())
            {
                if (enumerator.MoveNext())
                {
                    XElement current = enumerator.Current;
                    return current.Value;
                }
            }
            return null;
        }

        /// <summary>
        /// The same text is assigned to every element, replacing each element's child nodes; an
        /// empty sequence changes nothing.
        /// </summary>
        public static void set_Value(IEnumerable<XElement> source, string value)
        {
            using (IEnumerator<XElement> enumerator = source.GetEnumerator())
            {
                while (enumerator.MoveNext())
                {
                    XElement current = enumerator.Current;
                    current.Value = value;
                }
            }
        }

        /// <summary>
        /// Gives null both when the sequence is empty and when the first element lacks the
        /// attribute, because the string conversion of a missing attribute is null.
        /// </summary>
        public static string get_AttributeValue(IEnumerable<XElement> source, XName name)
        {
            using (IEnumerator<XElement> enumerator = source.GetEnumerator())
            {
                if (enumerator.MoveNext())
                {
                    XElement current = enumerator.Current;
                    return (string)current.Attribute(name);
                }
            }
            return null;
        }

        /// <summary>
        /// Applied to every element; a null value removes the attribute from each one instead of
        /// writing it.
        /// </summary>
        public static void set_AttributeValue(IEnumerable<XElement> source, XName name, string value)
        {
            using (IEnumerator<XElement> enumerator = source.GetEnumerator())
            {
                while (enumerator.MoveNext())
                {
                    XElement current = enumerator.Current;
                    current.SetAttributeValue(name, value);
                }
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

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static XAttribute CreateAttribute(XName name, object value)
        {
            // A null value yields no attribute rather than an exception, so adding the result to
            // an element adds nothing.
            if (value == null)
                return null;
            else
            {
                return new XAttribute(name, value);
            }
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static XAttribute CreateNamespaceAttribute(XName name, XNamespace ns)
        {
            // The namespace is kept as an annotation so RemoveNamespaceAttributes can recognise
            // this declaration later; declarations without it are never removed there.
            XAttribute xAttribute = new XAttribute(name, ns.NamespaceName);
            xAttribute.AddAnnotation(ns);
            return xAttribute;
        }

        [EditorBrowsable(EditorBrowsableState.Never), DebuggerNonUserCode]
        private sealed class RemoveNamespaceAttributesClosure {
            readonly string[] m_inScopePrefixes;
            readonly XNamespace[] m_inScopeNs;
            readonly List<XAttribute> m_attributes;

            [EditorBrowsable(EditorBrowsableState.Never)]
            internal RemoveNamespaceAttributesClosure(string[] inScopePrefixes, XNamespace[] inScopeNs, List<XAttribute> attributes)
            {
                this.m_inScopePrefixes = inScopePrefixes;
                this.m_inScopeNs = inScopeNs;
                this.m_attributes = attributes;
            }

            [EditorBrowsable(EditorBrowsableState.Never)]
            internal XElement ProcessXElement(XElement elem)
            {
                return InternalXmlHelper.RemoveNamespaceAttributes(this.m_inScopePrefixes, this.m_inScopeNs, this.m_attributes, elem);
            }

            [EditorBrowsable(EditorBrowsableState.Never)]
            internal object ProcessObject(object obj)
            {
                // Items that are not elements, such as text or attributes, pass through unchanged.
                XElement xElem = obj as XElement;
                if (xElem != null)
                    return InternalXmlHelper.RemoveNamespaceAttributes(this.m_inScopePrefixes, this.m_inScopeNs, this.m_attributes, xElem);
                else {
                    return obj;
                }
            }
        }


        [EditorBrowsable(EditorBrowsableState.Never)]
        public static object RemoveNamespaceAttributes(string[] inScopePrefixes, XNamespace[] inScopeNs, List<XAttribute> attributes, object obj)
        {
            // Null, and values that are neither an element nor a sequence, are returned as they
            // came in.
            if (obj != null)
            {
                XElement xElem = obj as XElement;
                if (xElem != null)
                    return InternalXmlHelper.RemoveNamespaceAttributes(inScopePrefixes, inScopeNs, attributes, xElem);
                IEnumerable ienum = obj as IEnumerable;
                if (ienum != null)
                    return InternalXmlHelper.RemoveNamespaceAttributes(inScopePrefixes, inScopeNs, attributes, ienum);
            }
            return obj;
        }

        [EditorBrowsable(EditorBrowsableState.Never)]
        public static XElement RemoveNamespaceAttributes(string[] inScopePrefixes, XNamespace[] inScopeNs, List<XAttribute> attributes, XElement e)
        {
            if (e != null)
            {
                XAttribute attribute = e.FirstAttribute;
                while (attribute != null)
                {
                    // The next attribute is read first because Remove detaches the current one
                    // from the element's attribute chain.
                    XAttribute nextAttribute = attribute.NextAttribute;

                    if (attribute.IsNamespaceDeclaration)
                    {
                        // Declarations without an XNamespace annotation are left on the element.
                        XNamespace ns = attribute.Annotation<XNamespace>();
                        string localName = attribute.Name.LocalName;

                        if (ns != null)
                        {
                            // The two arrays are parallel, prefix i paired with namespace i. For
                            // example, with in-scope prefix "a" bound to urn:x, xmlns:a="urn:x" is
                            // removed, while xmlns:a="urn:y" stays as a real rebinding.
                            if (inScopePrefixes != null && inScopeNs != null)
                            {
                                int lastIndex = inScopePrefixes.Length - 1;
                                int index = 0;

                                while (index <= lastIndex)
                                {
                                    string prefix = inScopePrefixes[index];
                                    XNamespace inScopeNamespace = inScopeNs[index];

                                    if (localName.Equals(prefix))
                                    {
                                        if (ns == inScopeNamespace)
                                            attribute.Remove();
                                        // Whether or not it was removed, a prefix found in scope
                                        // ends the checks for this attribute.
                                        attribute = null;
                                        break;
                                    }
                                    index++;
                                }
                            }

                            // The prefix is not in scope, so the declarations already collected
                            // are checked next.
                            if (attribute != null)
                            {
                                if (attributes != null)
                                {
                                    int lastIndex = attributes.Count - 1;
                                    int index = 0;

                                    while (index <= lastIndex)
                                    {
                                        XAttribute collected = attributes[index];
                                        string collectedName = collected.Name.LocalName;
                                        XNamespace collectedNamespace = collected.Annotation<XNamespace>();
                                        // Collected entries without an annotation are not
                                        // compared.
                                        if (collectedNamespace != null)
                                        {
                                            if (localName.Equals(collectedName))
                                            {
                                                // The same prefix with the same namespace is a
                                                // repeat of a collected declaration and is dropped;
                                                // a different namespace is kept.
                                                if (ns == collectedNamespace)
                                                    attribute.Remove();
                                                attribute = null;
                                                break;
                                            }
                                        }

                                        index++;
                                    }
                                }

                                // A declaration not seen before is moved off the element into the
                                // caller's list, so later elements that declare it again have
                                // their copy removed.
                                if (attribute != null)
                                {
                                    attribute.Remove();
                                    attributes.Add(attribute);
                                }
                            }
                        }
                    }

                    attribute = nextAttribute;
                }
            }
            return e;
        }
    }
}
