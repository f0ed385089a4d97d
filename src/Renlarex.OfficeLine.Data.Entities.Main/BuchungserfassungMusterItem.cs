/*
 * Maps one stored booking template row, identified by template name (Mustername) and Mandant, onto
 * a field store inherited from EntityItem. It also gives access to two child sets, SDiv and TDiv,
 * that belong to the template. Each typed property reads or writes one field through the FieldID
 * constant. The static methods build QueryParameterList key clauses or key-only instances and pass
 * them to an IEntityAdapter for fetching and deleting. A child set is loaded on first access and
 * then cached in the item's Container. UpdateConstrainedData copies the template key into child
 * items so that they stay attached to this template.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class BuchungserfassungMusterItem : EntityItem
    {
        /// <summary>
        /// Field names used both as keys into the inherited field store and as clause names in
        /// Fetch. Mustername and Mandant together are the key that Fetch, Delete and the child-set
        /// lookups filter on.
        /// </summary>
        public const string MusternameFieldID = "Mustername";
        public const string MandantFieldID = "Mandant";
        public const string KtoSollFieldID = "KtoSoll";
        public const string KtoSollTypFieldID = "KtoSollTyp";
        public const string KtoHabenFieldID = "KtoHaben";
        public const string KtoHabentypFieldID = "KtoHabentyp";
        public const string BuchungstextFieldID = "Buchungstext";
        public const string BuchungsmemoFieldID = "Buchungsmemo";
        public const string BuchungsbetragFieldID = "Buchungsbetrag";
        public const string SteuerartFieldID = "Steuerart";
        public const string IstFavoritFieldID = "IstFavorit";
        public const string TimestampFieldID = "Timestamp";

        #region Constructors

        public BuchungserfassungMusterItem() { }

        /// <summary>
        /// Sets only the two key fields. Create and Delete rely on this constructor to build an
        /// item that identifies one template row.
        /// </summary>
        public BuchungserfassungMusterItem(string mustername, short mandant)
        {
            this.Mustername = mustername;
            this.Mandant = mandant;
        }

        /// <summary>
        /// Initializes this instance by cloning the instance specified.
        /// </summary>
        /// <param name="source">The data entity to initialize this instance from. [input]</param>
        public BuchungserfassungMusterItem(BuchungserfassungMusterItem source)
        {
            this.Clone(source);
        }

        #endregion Constructors

        #region Public Properties

        public string Mustername
        {
            get { return this.GetString(MusternameFieldID); }
            set { this[MusternameFieldID] = value; }
        }

        public short Mandant
        {
            get { return this.GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Each nullable property here has a ...Value companion. The companion reads the same field
        /// through the non-nullable getter and is hidden from property browsers and data binding.
        /// </summary>
        public string KtoSoll
        {
            get { return this.GetNullableString(KtoSollFieldID); }
            set { this[KtoSollFieldID] = value; }
        }

        [Browsable(false), HiddenForDataBinding()]
        public string KtoSollValue { get { return this.GetString(KtoSollFieldID); } }

        public short? KtoSollTyp
        {
            get { return this.GetNullableInt16(KtoSollTypFieldID); }
            set { this[KtoSollTypFieldID] = value; }
        }

        [Browsable(false), HiddenForDataBinding()]
        public short KtoSollTypValue { get { return this.GetInt16(KtoSollTypFieldID); } }

        public string KtoHaben
        {
            get { return this.GetNullableString(KtoHabenFieldID); }
            set { this[KtoHabenFieldID] = value; }
        }

        [Browsable(false), HiddenForDataBinding()]
        public string KtoHabenValue { get { return this.GetString(KtoHabenFieldID); } }

        public short? KtoHabentyp
        {
            get { return this.GetNullableInt16(KtoHabentypFieldID); }
            set { this[KtoHabentypFieldID] = value; }
        }

        [Browsable(false), HiddenForDataBinding()]
        public short KtoHabentypValue { get { return this.GetInt16(KtoHabentypFieldID); } }

        public string Buchungstext
        {
            get { return this.GetNullableString(BuchungstextFieldID); }
            set { this[BuchungstextFieldID] = value; }
        }

        [Browsable(false), HiddenForDataBinding()]
        public string BuchungstextValue { get { return this.GetString(BuchungstextFieldID); } }

        public string Buchungsmemo
        {
            get { return this.GetNullableString(BuchungsmemoFieldID); }
            set { this[BuchungsmemoFieldID] = value; }
        }

        [Browsable(false), HiddenForDataBinding()]
        public string BuchungsmemoValue { get { return this.GetString(BuchungsmemoFieldID); } }

        public decimal? Buchungsbetrag
        {
            get { return this.GetNullableDecimal(BuchungsbetragFieldID); }
            set { this[BuchungsbetragFieldID] = value; }
        }

        [Browsable(false), HiddenForDataBinding()]
        public decimal BuchungsbetragValue { get { return this.GetDecimal(BuchungsbetragFieldID); } }

        public string Steuerart
        {
            get { return this.GetNullableString(SteuerartFieldID); }
            set { this[SteuerartFieldID] = value; }
        }

        [Browsable(false), HiddenForDataBinding()]
        public string SteuerartValue { get { return this.GetString(SteuerartFieldID); } }

        /// <summary>
        /// Stored as a short flag, not as a bool. Writing true stores -1 and writing false stores
        /// 0. Reading uses Convert.ToBoolean, so any nonzero value counts as true: a stored 1 reads
        /// back as true, and 0 reads back as false.
        /// </summary>
        public bool IstFavorit
        {
            get { return Convert.ToBoolean(this.GetInt16(IstFavoritFieldID)); }
            set { this[IstFavoritFieldID] = (value ? (short)(-1) : (short)0); }
        }

        [Browsable(false), HiddenForDataBinding()]
        public byte[] Timestamp
        {
            get { return this.GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        /// <summary>
        /// Retrieves the System.Type of the DataEntity implementation.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(BuchungserfassungMusterItem); }
        }

        /// <summary>
        /// Loads the SDiv child set only on first access. Later reads return the instance cached in
        /// Container under the same string key, so edits to that set persist on this item. The
        /// cached set gets this item as Parent before it is stored.
        /// </summary>
        [TypeContained(typeof(BuchungserfassungMusterSDivItem))]
        public BuchungserfassungMusterSDivSet RelatedBuchungserfassungMusterSDiv
        {
            get { 
				BuchungserfassungMusterSDivSet object_ = (BuchungserfassungMusterSDivSet)Container.GetChild("RelatedBuchungserfassungMusterSDiv");
				if (object_ == null)
				{
				    object_ = this.GetRelatedBuchungserfassungMusterSDiv();
				    object_.Parent = this;
				    Container.AddChild("RelatedBuchungserfassungMusterSDiv", object_);
				}
				return object_; 
			}
        }

        /// <summary>
        /// Uses the same load-once-and-cache pattern as the SDiv set, under a separate container
        /// key.
        /// </summary>
        [TypeContained(typeof(BuchungserfassungMusterTDivItem))]
        public BuchungserfassungMusterTDivSet RelatedBuchungserfassungMusterTDiv
        {
            get { 
				BuchungserfassungMusterTDivSet object_ = (BuchungserfassungMusterTDivSet)Container.GetChild("RelatedBuchungserfassungMusterTDiv");
				if (object_ == null)
				{
				    object_ = this.GetRelatedBuchungserfassungMusterTDiv();
				    object_.Parent = this;
				    Container.AddChild("RelatedBuchungserfassungMusterTDiv", object_);
				}
				return object_; 
			}
        }

        #endregion Public Properties

        #region Public Static Methods

        /// <summary>
        /// Returns a new, unsaved item with its key set and the given adapter attached. Later
        /// relation lookups and saves go through that adapter.
        /// </summary>
        public static BuchungserfassungMusterItem Create(IEntityAdapter adapter, string mustername, short mandant)
        {
            var item = new BuchungserfassungMusterItem(mustername, mandant);
            item.Adapter = adapter;
            return item;
        }

        public static BuchungserfassungMusterItem Fetch(IEntityAdapter adapter, string mustername, short mandant)
        {
            return Fetch(adapter, mustername, mandant, false);
        }

        /// <summary>
        /// Builds an equality clause on both key fields and passes it to the adapter. The shorter
        /// overload passes false for uncommittedSnapshot.
        /// </summary>
        public static BuchungserfassungMusterItem Fetch(IEntityAdapter adapter, string mustername, short mandant, bool uncommittedSnapshot)
        {
            var pk = new QueryParameterList();
            pk.UncommittedSnapshot = uncommittedSnapshot;
            pk.AddClauseParameter(MusternameFieldID, mustername);
            pk.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, pk);
        }

        public static BuchungserfassungMusterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<BuchungserfassungMusterItem>(parameters);
        }

        /// <summary>
        /// Builds a key-only instance rather than fetching the row first. It returns just the
        /// IsSucceeded flag of the adapter's TryDelete result.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, string mustername, short mandant)
        {
            var item = new BuchungserfassungMusterItem(mustername, mandant);
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// For an item still in the New state, returns an empty set without querying, since nothing
        /// can be stored under its key yet. Otherwise it fetches the SDiv rows that match this
        /// item's Mustername and Mandant through the item's Adapter.
        /// </summary>
        public BuchungserfassungMusterSDivSet GetRelatedBuchungserfassungMusterSDiv()
        {
            if (State == EntityDataState.New)
            {
                return new BuchungserfassungMusterSDivSet();
            }
            else
            {
                return BuchungserfassungMusterSDivSet.Fetch(Adapter, Mustername, Mandant, false);
            }
        }

        /// <summary>
        /// Same rule as the SDiv lookup: New items get an empty TDiv set, and persisted items fetch
        /// the rows that match this item's key.
        /// </summary>
        public BuchungserfassungMusterTDivSet GetRelatedBuchungserfassungMusterTDiv()
        {
            if (State == EntityDataState.New)
            {
                return new BuchungserfassungMusterTDivSet();
            }
            else
            {
                return BuchungserfassungMusterTDivSet.Fetch(Adapter, Mustername, Mandant, false);
            }
        }

        /// <summary>
        /// Writes this template's Mustername and Mandant into an SDiv or TDiv child, so a child
        /// added to either related set carries the parent key. Children of any other type are left
        /// unchanged.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            if (childEntity is BuchungserfassungMusterSDivItem)
            {
                ((BuchungserfassungMusterSDivItem)childEntity).Mustername = this.Mustername;
                ((BuchungserfassungMusterSDivItem)childEntity).Mandant = this.Mandant;
            }
            else
            {
                if (childEntity is BuchungserfassungMusterTDivItem)
                {
                    ((BuchungserfassungMusterTDivItem)childEntity).Mustername = this.Mustername;
                    ((BuchungserfassungMusterTDivItem)childEntity).Mandant = this.Mandant;
                }
            }
        }

        #endregion Public Static Methods
    }
}
