/*
 * Pairs a master-side key with a detail-side key, both stored as named container values and
 * together forming the element's key. Each constructor registers those two names as key elements.
 * Each setter stores the value and then raises the key-changed notification.
 */
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Eine Verknüpfung von zwei Feldern von zwei verschiedenen Datenquellen.
    /// </summary>
    [MetadataType]
    public class MasterDetailRecordJoin : MetadataElement
    {
        #region Constructors and Destructors

        public MasterDetailRecordJoin()
            : this(0, 0)
        {
        }

        public MasterDetailRecordJoin(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            this.SetKeyElements(_keyElements);
        }

        public MasterDetailRecordJoin(IDataContainerElement container)
            : base(container)
        {
            this.SetKeyElements(_keyElements);
        }

        #endregion

        [MetadataProperty]
        public string MasterKey
        {
            get => base.GetValue<string>("MasterKey");
            set
            {
                base["MasterKey"] = value;
                this.OnKeyChanged();
            }
        }

        [MetadataProperty]
        public string DetailKey
        {
            get => base.GetValue<string>("DetailKey");
            // DetailKey is also listed as a key element, so its setter raises the key-changed
            // notification as well.
            set
            {
                base["DetailKey"] = value;
                this.OnKeyChanged();
            }
        }

        public override string ToString()
        {
            // Quotes both keys, e.g. "MasterKey 'Id' / DetailKey 'ParentId'";
            // MasterDetailRecordJoins.ToString chains these texts.
            return "MasterKey '" + this.MasterKey + "' / DetailKey '" + this.DetailKey + "'";
        }

        /// <summary>
        /// Key element names passed to SetKeyElements by every constructor; changing this list
        /// changes which values make up the key.
        /// </summary>
        private static readonly string[] _keyElements = { "MasterKey", "DetailKey" };
    }
}
