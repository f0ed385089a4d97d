// Part of the SData client library: the contract (schema) a server publishes for one contract
// URL, read by SDataContract.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace Renlarex.Shared.SData.Schema
{
    /// <summary>
    /// Name, version and resources of a contract.
    /// </summary>
    public class ContractDefinition
    {
        public ContractDefinition(string name, string version, ResourceDefinitions resourceDefinitions)
        {
            Name = name;
            Version = version;
            ResourceDefinitions = resourceDefinitions ?? new ResourceDefinitions();
        }

        public string Name { get; private set; }

        public string Version { get; private set; }

        public ResourceDefinitions ResourceDefinitions { get; private set; }

        /// <summary>
        /// Reads the schema document: the version is the "version" attribute of its root (or the
        /// ETag the schema came with), the resources are the elements that carry a name, with an
        /// optional "pluralName" attribute in any namespace.
        /// </summary>
        public static ContractDefinition Parse(string name, string schemaXml, string etag)
        {
            var resources = new ResourceDefinitions();
            string version = null;
            if (!string.IsNullOrWhiteSpace(schemaXml))
            {
                var root = XDocument.Parse(schemaXml).Root;
                version = (string)root.Attribute("version");
                foreach (var element in root.Elements().Where(e => e.Name.LocalName == "element" && e.Attribute("name") != null))
                {
                    var plural = element.Attributes().FirstOrDefault(a => a.Name.LocalName == "pluralName");
                    resources.Add(new ResourceDefinition((string)element.Attribute("name"), plural != null ? plural.Value : null));
                }
            }
            return new ContractDefinition(name, version ?? etag, resources);
        }
    }

    public class ResourceDefinition
    {
        public ResourceDefinition(string name, string pluralName)
        {
            Name = name;
            PluralName = pluralName;
        }

        public string Name { get; private set; }

        public string PluralName { get; private set; }
    }

    public class ResourceDefinitions : List<ResourceDefinition>
    {
        /// <summary>
        /// The resource with that plural name (ignoring case), or null.
        /// </summary>
        public ResourceDefinition TryGetByPluralName(string pluralName)
        {
            return this.FirstOrDefault(r => string.Equals(r.PluralName, pluralName, StringComparison.OrdinalIgnoreCase));
        }
    }

    /// <summary>
    /// A contract's schema changed on the server.
    /// </summary>
    public class SchemaChangedEventArgs : EventArgs
    {
        public SchemaChangedEventArgs(ContractDefinition newSchema)
        {
            NewSchema = newSchema;
        }

        public ContractDefinition NewSchema { get; private set; }

        public string NewSchemaVersion
        {
            get { return NewSchema.Version; }
        }
    }
}
