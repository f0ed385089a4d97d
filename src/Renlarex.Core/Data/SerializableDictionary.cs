using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Xml;
using System.Xml.Schema;
using System.Xml.Serialization;

namespace Renlarex.Core.Data
{
    /// <summary>
    /// A dictionary that writes itself as XML: one "Item" element per entry with its "Key" and
    /// "Value" elements, each written by the <see cref="XmlSerializer"/> of its declared type.
    /// </summary>
    [Serializable]
    [XmlRoot("Dictionary")]
    public class SerializableDictionary<TKey, TValue> : Dictionary<TKey, TValue>, IXmlSerializable
    {
        private const string ItemElement = "Item";
        private const string KeyElement = "Key";
        private const string ValueElement = "Value";

        public SerializableDictionary()
        {
        }

        public SerializableDictionary(int capacity)
            : base(capacity)
        {
        }

        protected SerializableDictionary(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }

        public XmlSchema GetSchema()
        {
            return null;
        }

        /// <summary>
        /// Reads the entries from the current element up to and including its end tag.
        /// </summary>
        public virtual void ReadXml(XmlReader reader)
        {
            var isEmpty = reader.IsEmptyElement;
            reader.Read();
            if (isEmpty)
                return;

            reader.MoveToContent();
            while (reader.NodeType != XmlNodeType.EndElement && reader.NodeType != XmlNodeType.None)
            {
                if (reader.NodeType != XmlNodeType.Element)
                {
                    reader.Read();
                    continue;
                }

                TKey key;
                TValue value;
                ReadItem(reader, out key, out value);
                Add(key, value);
                reader.MoveToContent();
            }
            if (reader.NodeType == XmlNodeType.EndElement)
                reader.ReadEndElement();
        }

        /// <summary>
        /// Writes the entries into the current element.
        /// </summary>
        public virtual void WriteXml(XmlWriter writer)
        {
            foreach (var pair in this)
                WriteItem(writer, pair.Key, pair.Value);
        }

        protected virtual void ReadItem(XmlReader reader, out TKey key, out TValue value)
        {
            reader.ReadStartElement(ItemElement);
            reader.ReadStartElement(KeyElement);
            key = (TKey)new XmlSerializer(typeof(TKey)).Deserialize(reader);
            reader.ReadEndElement();
            reader.ReadStartElement(ValueElement);
            value = (TValue)new XmlSerializer(typeof(TValue)).Deserialize(reader);
            reader.ReadEndElement();
            reader.ReadEndElement();
        }

        protected virtual void WriteItem(XmlWriter writer, TKey key, TValue value)
        {
            writer.WriteStartElement(ItemElement);
            writer.WriteStartElement(KeyElement);
            new XmlSerializer(typeof(TKey)).Serialize(writer, key);
            writer.WriteEndElement();
            writer.WriteStartElement(ValueElement);
            new XmlSerializer(typeof(TValue)).Serialize(writer, value);
            writer.WriteEndElement();
            writer.WriteEndElement();
        }
    }

    /// <summary>
    /// A serializable dictionary with text keys: each entry is a "Field" element with the key in
    /// its "Key" attribute. A null value is marked by IsNull, a DBNull value by IsDBNull; other
    /// values are written by the <see cref="XmlSerializer"/> of <typeparamref name="T"/>, which for
    /// object values keeps the value's type (xsi:type).
    /// </summary>
    [Serializable]
    public class StringKeyedSerializableDictionary<T> : SerializableDictionary<string, T>
    {
        private const string FieldElement = "Field";
        private const string KeyAttribute = "Key";
        private const string IsNullAttribute = "IsNull";
        private const string IsDBNullAttribute = "IsDBNull";

        public StringKeyedSerializableDictionary()
        {
        }

        public StringKeyedSerializableDictionary(int capacity)
            : base(capacity)
        {
        }

        protected StringKeyedSerializableDictionary(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }

        protected override void ReadItem(XmlReader reader, out string key, out T value)
        {
            key = reader.GetAttribute(KeyAttribute);
            var isNull = reader.GetAttribute(IsNullAttribute) == "true";
            var isDBNull = reader.GetAttribute(IsDBNullAttribute) == "true";

            if (isNull || isDBNull || reader.IsEmptyElement)
            {
                value = isDBNull ? (T)(object)DBNull.Value : default(T);
                reader.Skip();
                return;
            }

            reader.ReadStartElement(FieldElement);
            reader.MoveToContent();
            value = (T)new XmlSerializer(typeof(T)).Deserialize(reader);
            reader.MoveToContent();
            reader.ReadEndElement();
        }

        protected override void WriteItem(XmlWriter writer, string key, T value)
        {
            writer.WriteStartElement(FieldElement);
            writer.WriteAttributeString(KeyAttribute, key);
            if (value == null)
                writer.WriteAttributeString(IsNullAttribute, "true");
            else if (value is DBNull)
                writer.WriteAttributeString(IsDBNullAttribute, "true");
            else
                new XmlSerializer(typeof(T)).Serialize(writer, value);
            writer.WriteEndElement();
        }
    }
}
