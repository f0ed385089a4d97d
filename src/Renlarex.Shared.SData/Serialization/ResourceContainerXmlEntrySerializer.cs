// Part of the SData client library: the XML (Atom entry) form of one resource, with the settings
// that name its contract and resource.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml;
using System.Xml.Linq;
using Renlarex.Core.Data;
using Renlarex.Shared.SData.Schema;
using Renlarex.Shared.SData.Url;

namespace Renlarex.Shared.SData.Serialization
{
    public enum SerializationOptions
    {
        /// <summary>Child containers and sets are written too.</summary>
        Deep
    }

    /// <summary>
    /// Contract, resource and dataset address of a serialization, with its options.
    /// </summary>
    public class SerializationSettings
    {
        /// <summary>
        /// Holds each option at most once, so setting an option twice is harmless and clearing an
        /// absent one does nothing.
        /// </summary>
        private readonly HashSet<SerializationOptions> _options = new HashSet<SerializationOptions>();

        public SerializationSettings(ContractDefinition contract, ResourceDefinition resource, SDataUri dataset)
        {
            Contract = contract;
            Resource = resource;
            Dataset = dataset;
        }

        public ContractDefinition Contract { get; private set; }

        public ResourceDefinition Resource { get; private set; }

        public SDataUri Dataset { get; private set; }

        public void SetOption(SerializationOptions option, bool value)
        {
            if (value) _options.Add(option);
            else _options.Remove(option);
        }

        public bool GetOption(SerializationOptions option)
        {
            return _options.Contains(option);
        }
    }

    /// <summary>
    /// Writes a container as an Atom entry whose payload element holds one element named after the
    /// resource: fields as elements with their text (the key as "key" attribute), children
    /// nested when the Deep option is set; reads such an entry back.
    /// </summary>
    public class ResourceContainerXmlEntrySerializer
    {
        /// <summary>
        /// Only the entry and payload elements are in the Atom namespace; the resource element, its
        /// fields and its children have no namespace.
        /// </summary>
        private static readonly XNamespace Atom = "http://www.w3.org/2005/Atom";

        /// <summary>
        /// Null settings give a shallow write with the root element named "resource". The stream is
        /// left at its end and open.
        /// </summary>
        public void WriteToStream(DataContainer data, Stream stream, SerializationSettings settings)
        {
            if (data == null) throw new ArgumentNullException("data");
            if (stream == null) throw new ArgumentNullException("stream");
            var deep = settings != null && settings.GetOption(SerializationOptions.Deep);
            var name = settings != null && settings.Resource != null ? settings.Resource.Name : "resource";
            var entry = new XElement(Atom + "entry",
                new XElement(Atom + "payload", ToElement(name, data, deep)));
            // CloseOutput = false keeps the caller's stream open when the writer is disposed.
            // Disposing the writer still flushes the entry into the stream.
            using (var writer = XmlWriter.Create(stream, new XmlWriterSettings { CloseOutput = false }))
                entry.WriteTo(writer);
        }

        /// <summary>
        /// Settings are not used when reading. Only the first element inside payload is read. The
        /// result is null when payload is missing or has no element.
        /// </summary>
        public object ReadFromStream(Stream stream, SerializationSettings settings)
        {
            if (stream == null) throw new ArgumentNullException("stream");
            var entry = XDocument.Load(stream).Root;
            var payload = entry.Element(Atom + "payload");
            var resource = payload != null ? payload.Elements().FirstOrDefault() : null;
            return resource == null ? null : FromElement(resource);
        }

        /// <summary>
        /// EncodeLocalName turns names that are not valid XML names into escaped names, so a key
        /// such as "Order Date" becomes "Order_x0020_Date". A null field value writes an element
        /// with no content, which FromElement reads back as null.
        /// </summary>
        private static XElement ToElement(string name, DataContainer data, bool deep)
        {
            var element = new XElement(XmlConvert.EncodeLocalName(name));
            if (data.KeyValue != null)
                element.Add(new XAttribute("key", data.KeyValue));
            foreach (var field in data.FieldEntries)
                element.Add(new XElement(XmlConvert.EncodeLocalName(field.Key), field.Value == null ? null : ToText(field.Value)));
            if (!deep)
                return element;
            // A set becomes one element marked set="true", holding one "item" element per member,
            // written deep. Any other child value that is not a DataContainer is not written.
            foreach (var child in data.ChildEntries)
            {
                var set = child.Value as DataContainerSet;
                if (set != null)
                    element.Add(new XElement(XmlConvert.EncodeLocalName(child.Key), new XAttribute("set", "true"), set.Cast<DataContainer>().Select(i => ToElement("item", i, true))));
                else if (child.Value is DataContainer)
                    element.Add(ToElement(child.Key, (DataContainer)child.Value, true));
            }
            return element;
        }

        /// <summary>
        /// DateTime uses RoundtripKind, so its Kind survives the text form. Bool becomes "true" or
        /// "false". Everything else is formatted with the invariant culture, so 1.5 is written as
        /// "1.5" in every locale.
        /// </summary>
        private static string ToText(object value)
        {
            if (value is DateTime)
                return XmlConvert.ToString((DateTime)value, XmlDateTimeSerializationMode.RoundtripKind);
            if (value is bool)
                return XmlConvert.ToString((bool)value);
            return Convert.ToString(value, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Field values come back as strings, so the types that ToText wrote are not restored. An
        /// element becomes a child container when it has child elements or a key attribute.
        /// Otherwise it is a field.
        /// </summary>
        private static DataContainer FromElement(XElement element)
        {
            var container = new DataContainer();
            var key = element.Attribute("key");
            if (key != null)
                container.KeyValue = key.Value;
            foreach (var child in element.Elements())
            {
                // DecodeName reverses the escaping that ToElement applied to names, giving back
                // the original key.
                var name = XmlConvert.DecodeName(child.Name.LocalName);
                // Each element inside a set="true" element is read as one container. The element
                // names, written as "item", are ignored.
                if ((string)child.Attribute("set") == "true")
                {
                    var set = new DataContainerSet<DataContainer>();
                    foreach (var item in child.Elements())
                        set.Add(FromElement(item));
                    container.SetChild(name, set);
                }
                else if (child.HasElements || child.Attribute("key") != null)
                    container.SetChild(name, FromElement(child));
                else
                    container[name] = child.IsEmpty ? null : child.Value;
            }
            return container;
        }
    }
}
