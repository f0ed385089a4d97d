/*
 * Helpers for writing and reading XML through XmlWriter and XmlReader. The qualified-name
 * overloads drop the namespace argument when it is empty, so plain names are written unqualified.
 * The Write helpers emit an attribute only when a flag, predicate or non-default value allows it,
 * and they format booleans and integers with XmlConvert. ReadXml walks one element's attributes
 * and child elements through callbacks, which can use Read to match a tag name. ToXmlString turns
 * whatever a callback writes into a string fragment.
 */
using System;
using System.IO;
using System.Xml;

namespace Renlarex.Core.Tools
{
    public static class XmlHelper
    {
        public static XmlQualifiedName CreateQualifiedName(string name, string namespaceUri)
        {
            // A null or empty namespace yields a name with an empty Namespace, which the write
            // helpers below treat as unqualified.
            if (string.IsNullOrEmpty(namespaceUri))
            {
                return new XmlQualifiedName(name);
            }

            return new XmlQualifiedName(name, namespaceUri);
        }

        public static void WriteStartElement(this XmlWriter writer, XmlQualifiedName qualifiedName)
        {
            if (string.IsNullOrEmpty(qualifiedName.Namespace))
            {
                writer.WriteStartElement(qualifiedName.Name);
                return;
            }

            writer.WriteStartElement(qualifiedName.Name, qualifiedName.Namespace);
        }

        public static void WriteAttributeString(this XmlWriter writer, XmlQualifiedName qualifiedName, string value)
        {
            if (string.IsNullOrEmpty(qualifiedName.Namespace))
            {
                writer.WriteAttributeString(qualifiedName.Name, value);
                return;
            }

            writer.WriteAttributeString(qualifiedName.Name, qualifiedName.Namespace, value);
        }

        public static void WriteAttributeBoolean(this XmlWriter writer, XmlQualifiedName qualifiedName, bool value)
        {
            // XmlConvert produces culture-independent text, such as "true" and "false" for
            // booleans or "-5" for integers.
            WriteAttributeString(writer, qualifiedName, XmlConvert.ToString(value));
        }

        public static void WriteAttributeInt32(this XmlWriter writer, XmlQualifiedName qualifiedName, int value)
        {
            WriteAttributeString(writer, qualifiedName, XmlConvert.ToString(value));
        }

        /// <summary>
        /// The reader must be positioned on the element to read, since ReadSubtree covers that
        /// element and its content.
        /// </summary>
        public static void ReadXml(XmlReader reader, Func<XmlReader, bool> readAttribute, Func<XmlReader, bool> readSubElements)
        {
            using (var r = reader.ReadSubtree())
            {
                r.MoveToContent();

                // The return value of the attribute callback is ignored; the callback is called
                // once per attribute, with r positioned on that attribute.
                if (readAttribute != null && r.HasAttributes)
                {
                    while (r.MoveToNextAttribute())
                    {
                        readAttribute(r);
                    }
                }

                if (readSubElements != null)
                {
                    var inSubTree = r.Read();
                    while (inSubTree)
                    {
                        // True means the callback consumed the element and has already moved r, so
                        // the loop re-examines the current node without calling Read. A callback
                        // that returns true without advancing loops forever; false skips the node
                        // with Read.
                        if (r.IsStartElement() && readSubElements(r))
                        {
                            continue;
                        }

                        inSubTree = r.Read();
                    }
                }
            }

            // Disposing the subtree reader leaves the outer reader on the end of the element; this
            // Read moves past it to the next node.
            reader.Read();
        }

        public static void WriteBoolean(bool shouldWrite, string tag, bool value, XmlWriter writer)
        {
            if (shouldWrite)
            {
                writer.WriteAttributeString(tag, XmlConvert.ToString(value));
            }
        }

        public static void WriteString(Predicate<string> shouldWrite, string tag, string value, XmlWriter writer)
        {
            if (shouldWrite(value))
            {
                writer.WriteAttributeString(tag, value);
            }
        }

        public static void WriteString(bool shouldWrite, string tag, string value, XmlWriter writer)
        {
            if (shouldWrite)
            {
                writer.WriteAttributeString(tag, value);
            }
        }

        public static void WriteStringNotNullOrEmpty(string tag, string value, XmlWriter writer)
        {
            if (!string.IsNullOrEmpty(value))
            {
                writer.WriteAttributeString(tag, value);
            }
        }

        public static void WriteInt(Predicate<int> shouldWrite, string tag, int value, XmlWriter writer)
        {
            if (shouldWrite(value))
            {
                writer.WriteAttributeString(tag, XmlConvert.ToString(value));
            }
        }

        public static void WriteIntNotZero(string tag, int value, XmlWriter writer)
        {
            // A value of 0 produces no attribute at all.
            if (value != 0)
            {
                writer.WriteAttributeString(tag, XmlConvert.ToString(value));
            }
        }

        public static void WriteEnum<T>(Predicate<T> shouldWrite, string tag, T value, XmlWriter writer)
        {
            if (shouldWrite(value))
            {
                // Enum.GetName returns null for a value that has no named member, such as combined
                // flags.
                writer.WriteAttributeString(tag, Enum.GetName(typeof(T), value));
            }
        }

        /// <summary>
        /// reader.Name includes any prefix, so "x:tag" does not match "tag". Returning true tells
        /// ReadXml the node was handled, so readAction must advance the reader.
        /// </summary>
        public static bool Read(string tag, Action readAction, XmlReader reader)
        {
            if (reader.Name == tag)
            {
                readAction();
                return true;
            }

            return false;
        }

        public static T ReadEnum<T>(string value)
        {
            // Case-sensitive. Throws for null or for a name that is not a member of T, and also
            // accepts numeric strings.
            return (T)Enum.Parse(typeof(T), value);
        }

        public static string ToXmlString(Action<XmlWriter> writeTo)
        {
            using (var stream = new MemoryStream())
            {
                // Fragment conformance lets writeTo emit several top-level nodes, and no XML
                // declaration is prepended.
                var xmlSettings = new XmlWriterSettings
                {
                    ConformanceLevel = ConformanceLevel.Fragment,
                    Indent = true,
                    OmitXmlDeclaration = true
                };

                using (var writer = XmlWriter.Create(stream, xmlSettings))
                {
                    writeTo(writer);
                }
                // The writer is disposed first so its buffered output reaches the stream.
                // Rewinding then lets the reader start at the first byte.
                stream.Seek(0, SeekOrigin.Begin);

                using (var reader = new StreamReader(stream))
                {
                    return reader.ReadToEnd();
                }
            }
        }
    }
}
