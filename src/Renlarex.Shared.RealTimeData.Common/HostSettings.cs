using System;
using System.Xml.Serialization;

using Renlarex.Core.Data;

using Renlarex.Shared.SData.Schema;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.Properties;
using Renlarex.Shared.RealTimeData.Common.Utilities;

using SDataContractAttributes = Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Serializable class representation of an <see cref="HostSettings"/>
    /// </summary>
    [Serializable]
    // @tag.update c.sdata.schema.hostsettings
    [SDataContractAttributes.SDataResource("HostSettings", "HostSettings", Label = "Einstellungen des Hosts", CanGet = true, CanPut = true, CanPost = false, CanDelete = false)]
    public class HostSettings : MetadataElement
    {
        /// <summary>
        /// ApplicationId is the sole key element, so settings are identified per application and
        /// not per page.
        /// </summary>
        private static readonly string[] _keyElements = { "ApplicationId" };

        /// <summary>
        /// Creates a new instance of <see cref="HostSettings"/>
        /// </summary>
        public HostSettings() : this(0, 0) { }

        /// <summary>
        /// Creates a new instance of <see cref="HostSettings"/>
        /// </summary>
        /// <param name="capacity">Initialized number of child attributes</param>
        /// <param name="childrenCapacity">Initialized number of child elements</param>
        public HostSettings(int capacity, int childrenCapacity) : base(capacity, childrenCapacity)
        {
            // Key elements are set in every constructor so that KeyValue is built from
            // ApplicationId regardless of how the instance was created.
            SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Creates a new instance of <see cref="HostSettings"/>
        /// </summary>
        /// <param name="container">An <see cref="IDataContainerElement"/> containing the data</param>
        public HostSettings(IDataContainerElement container) : base(container)
        {
            // A container-backed instance also needs its key elements, or the loaded data would
            // carry no key.
            SetKeyElements(_keyElements);
        }

        /// <summary>
        /// ID of the used application
        /// </summary>
        [MetadataProperty]
        // @tag.update c.sdata.schema.hostsettings
        [SDataContractAttributes.SDataProperty(Nillable = false, minOccurs = 0, Label = "Kennung der Applikation")]
        public string ApplicationId
        {
            get { return GetValue<string>("ApplicationId"); }
            set 
            { 
                this["ApplicationId"] = value; 
                // Changing ApplicationId changes the key, so the key is recomputed right after the
                // value is stored.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Index of the currently viewed page
        /// </summary>
        [MetadataProperty]
        // @tag.update c.sdata.schema.hostsettings
        [SDataContractAttributes.SDataProperty(Nillable = false, minOccurs = 0, Label = "aktuelle Seitennummer")]
        public int CurrentPageIndex
        {
            // Not range-checked here; a value outside the bounds of Pages is stored as given.
            get { return GetValue<int>("CurrentPageIndex"); }
            set { this["CurrentPageIndex"] = value; }
        }

        /// <summary>
        /// Use dimming background
        /// </summary>
        [MetadataProperty]
        // @tag.update c.sdata.schema.hostsettings
        [SDataContractAttributes.SDataProperty(Nillable = false, minOccurs = 0, Label = "Hintergrund abgedunkeln")]
        public bool UseDimming
        {
            get { return GetValue<bool>("UseDimming"); }
            set { this["UseDimming"] = value; }
        }

        /// <summary>
        /// Collection of <see cref="PageSettings"/>
        /// </summary>
        [MetadataProperty]
        // @tag.update c.sdata.schema.hostsettings
        [SDataContractAttributes.SDataProperty(minOccurs = 0, Label = "Seiteneinstellungen", IsCollection = true, Relationship = Relationship.Embed)]
        public PageSettings Pages
        {
            get { return GetChild<PageSettings>("Pages"); }
            set { SetChild(value, "Pages"); }
        }

        /// <summary>
        /// Sets true when at least one Changed was made (client)
        /// </summary>
        public Boolean HasChanges { get; set; }

        /// <summary>
        /// String representation of the object
        /// </summary>
        /// <returns>String representation of the object</returns>
        public override string ToString()
        {
            // Pages and UseDimming are left out, so two settings objects can print the same text
            // while differing.
            return string.Format("HostSettings: ApplicationId={0}, CurrentPage={1}", ApplicationId, CurrentPageIndex);
        }
    }
}
