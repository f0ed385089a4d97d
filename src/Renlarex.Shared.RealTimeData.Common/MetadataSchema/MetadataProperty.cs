/*
 * Declares an attribute that tags properties or fields with metadata settings such as index,
 * localization and default value; it only carries data.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common.MetadataSchema
{
    /// <summary>
    /// Attribut zum Markieren einer Property oder Field in einer Klasse für Metadata Propertie.
    /// </summary>
    [AttributeUsage(
        AttributeTargets.Property | AttributeTargets.Field
    )]
    public class MetadataProperty : Attribute
    {
        public String Name
        { get; set; }

        public Type DataType
        { get; set; }

        public Object DefaultValue
        { get; set; }

        public bool IsIndex
        { get; set; }

        public bool IsLocalizable
        {
            get;
            set;
        }

        public MetadataPropertyType SerializationType
        { get; set; }

        /// <summary>
        /// Returns Name, which stays null when the attribute is applied without setting it.
        /// </summary>
        public override string ToString()
        {
            return Name;
        }
    }
}
