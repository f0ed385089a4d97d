using System;
using System.Collections.Generic;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common.MetadataSchema
{
    /// <summary>
    /// Attribute for marking a data container class as structured data.
    /// </summary>
    [Serializable]
    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Struct)]
    public class MetadataType : Attribute
    {
        private const string _obsolete = "Diese Property wurde für den experimentellen Einsatz bzw. Prototyp-Implementierung deklariert. Bitte nicht verwenden!";
        /// <summary>
        /// Created lazily by the Properties getter, so a reader never sees null unless null is
        /// assigned explicitly through the setter.
        /// </summary>
        private SerializableDictionary<string, MetadataProperty> _properties;

        /// <summary>
        /// An attribute needs a parameterless constructor so it can be written as [MetadataType()]
        /// with named properties.
        /// </summary>
        public MetadataType()
            : base()
        { }

        /// <summary>
        /// C# data type of the structured data
        /// </summary>
        [System.Xml.Serialization.XmlIgnore]
        public Type DataType
        { get; set; }

        /// <summary>
        /// Used with a Key()-attribute for the compound primary key.
        /// </summary>
        [System.Xml.Serialization.XmlIgnore]
        public string[] KeyElements
        { get; set; }

        /// <summary>
        /// Used if the type is an resource. Identifier for the database.
        /// Is used for table (entity) name.
        /// </summary>
        [Obsolete(_obsolete)]
        public string EntityName
        { get; set; }

        /// <summary>
        /// Used if the type is an resource. Identifier for the xml attribute (hierarchy path).
        /// Wird als Pfad benutzt, wenn die Struktur-Daten im MetaData XML an eine Referenz gehängt sind.
        /// Used as path name if the structured data are attached on a metadata xml (AttachedData), on some occasions.
        /// </summary>
        [Obsolete(_obsolete)]
        public string EntityPath
        { get; set; }

        /// <summary>
        /// Used if the type is an resource. Identifier for the database.
        /// Is used for table (entity) name.
        /// </summary>
        [Obsolete(_obsolete)]
        public string IndexEntityName
        { get; set; }

        /// <summary>
        /// Used if the type is an resource. Identifier for the xml attribute (hierarchy path).
        /// Wird als Pfad benutzt, wenn die Struktur-Daten im MetaData XML an eine Referenz gehängt sind.
        /// Used as path name if the structured data are attached on a metadata xml (AttachedData), on some occasions.
        /// </summary>
        [Obsolete(_obsolete)]
        public string IndexEntityPath
        { get; set; }

        [Obsolete(_obsolete)]
        public string LocalizationEntityName
        { get; set; }

        [Obsolete(_obsolete)]
        public bool IsResourceType
        { get; set; }

        /// <summary>
        /// Dictionary of the MetadataProperty attributes. Every item in the Propertes list has the respective item in the Properties of MetaDataSchemaManager.
        /// </summary>
        [System.Xml.Serialization.XmlIgnore]
        public SerializableDictionary<string, MetadataProperty> Properties
        {
            // Excluded from XML serialization, so after deserializing the dictionary starts empty
            // and is filled on first access.
            get
            {
                if (_properties == null)
                { _properties = new SerializableDictionary<string, MetadataProperty>(); }

                return _properties;
            }
            set
            {
                // Assigning null is allowed; the next get replaces it with a new empty dictionary.
                _properties = value;
            }
        }
    }
}
