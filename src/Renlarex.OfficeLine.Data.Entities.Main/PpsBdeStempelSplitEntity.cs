/*
 * Maps the PpsBdeStempelSplit table, keyed by StempelId, ArtIndex and Mandant, to a typed item and
 * set. Optional columns have a nullable property plus a hidden Value property that reads the same
 * column through the non-nullable getter. The item owns a lazily loaded PpsBdeStempelLpSet: the
 * first read of RelatedPpsBdeStempelLp fetches it by the item's three keys, or creates an empty
 * set for a new item, then stores it in the item's Container and makes the item its Parent.
 * UpdateConstrainedData copies the three keys into a PpsBdeStempelLpItem child.
 */
using System;
using System.Data;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Strongly-typed entity for the 'PpsBdeStempelSplit' table.
    /// </summary>
    [Serializable]
    public class PpsBdeStempelSplitItem : EntityItem
    {
        /// <summary>
        /// Column keys shared by the property accessors, the Fetch clause parameters and the
        /// FindItem predicates.
        /// </summary>
        public const String StempelIdFieldID = "StempelId";
        public const String ArtIndexFieldID = "ArtIndex";
        public const String MandantFieldID = "Mandant";
        public const String ArtikelnummerFieldID = "Artikelnummer";
        public const String AuspraegungIdFieldID = "AuspraegungId";
        public const String MengeFieldID = "Menge";
        public const String TimestampFieldID = "Timestamp";

        public PpsBdeStempelSplitItem()
        {
        }

        /// <summary>
        /// Sets just the key columns; Artikelnummer, AuspraegungId and Menge stay unset.
        /// </summary>
        public PpsBdeStempelSplitItem(Int32 stempelId, Int16 artIndex, Int16 mandant)
        {
            this.StempelId = stempelId;
            this.ArtIndex = artIndex;
            this.Mandant = mandant;
        }

        public PpsBdeStempelSplitItem(PpsBdeStempelSplitItem source)
        {
            base.Clone(source);
        }

        public Int32 StempelId
        {
            get { return this.GetInt32(PpsBdeStempelSplitItem.StempelIdFieldID); }
            set { this[PpsBdeStempelSplitItem.StempelIdFieldID] = value; }
        }

        public Int16 ArtIndex
        {
            get { return this.GetInt16(PpsBdeStempelSplitItem.ArtIndexFieldID); }
            set { this[PpsBdeStempelSplitItem.ArtIndexFieldID] = value; }
        }

        public Int16 Mandant
        {
            get { return this.GetInt16(PpsBdeStempelSplitItem.MandantFieldID); }
            set { this[PpsBdeStempelSplitItem.MandantFieldID] = value; }
        }

        /// <summary>
        /// Optional column read with GetNullableString; ArtikelnummerValue reads the same column
        /// through GetString.
        /// </summary>
        public String Artikelnummer
        {
            get { return this.GetNullableString(PpsBdeStempelSplitItem.ArtikelnummerFieldID); }
            set { this[PpsBdeStempelSplitItem.ArtikelnummerFieldID] = value; }
        }

        /// <summary>
        /// Read-only and hidden from binding, for a caller that wants the plain string form of
        /// Artikelnummer; what it yields for a null column is decided by the base GetString.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public String ArtikelnummerValue
        {
            get { return this.GetString(PpsBdeStempelSplitItem.ArtikelnummerFieldID); }
        }

        /// <summary>
        /// Nullable Int32 column; the Value twin below reads it as a plain Int32.
        /// </summary>
        public Int32? AuspraegungId
        {
            get { return this.GetNullableInt32(PpsBdeStempelSplitItem.AuspraegungIdFieldID); }
            set { this[PpsBdeStempelSplitItem.AuspraegungIdFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public Int32 AuspraegungIdValue
        {
            get { return this.GetInt32(PpsBdeStempelSplitItem.AuspraegungIdFieldID); }
        }

        /// <summary>
        /// Nullable decimal column; MengeValue reads the same column as a plain decimal through
        /// GetDecimal.
        /// </summary>
        public Decimal? Menge
        {
            get { return this.GetNullableDecimal(PpsBdeStempelSplitItem.MengeFieldID); }
            set { this[PpsBdeStempelSplitItem.MengeFieldID] = value; }
        }

        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public Decimal MengeValue
        {
            get { return this.GetDecimal(PpsBdeStempelSplitItem.MengeFieldID); }
        }

        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public Byte[] Timestamp
        {
            get { return this.GetBytes(PpsBdeStempelSplitItem.TimestampFieldID); }
            set { this[PpsBdeStempelSplitItem.TimestampFieldID] = value; }
        }

        public override Type EntityType => typeof(PpsBdeStempelSplitItem);

        /// <summary>
        /// TypeContained names PpsBdeStempelLpItem as the contained type. The set is built once and
        /// then cached in the Container under the child name, so later reads return the same
        /// instance, including any edits made to it.
        /// </summary>
        [TypeContained(typeof(PpsBdeStempelLpItem))]
        public PpsBdeStempelLpSet RelatedPpsBdeStempelLp
        {
            get
            {
                // A null result means no set has been cached yet for this item.
                PpsBdeStempelLpSet item = (PpsBdeStempelLpSet)this.Container.GetChild("RelatedPpsBdeStempelLp");
                if (item == null)
                {
                    item = this.GetRelatedPpsBdeStempelLp();
                    // Parent links the set back to this split item before it is cached.
                    item.Parent = this;
                    this.Container.AddChild("RelatedPpsBdeStempelLp", item);
                }
                return item;
            }
        }

        public static PpsBdeStempelSplitItem Create(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int16 mandant)
        {
            return new PpsBdeStempelSplitItem(stempelId, artIndex, mandant) { Adapter = adapter };
        }

        public static PpsBdeStempelSplitItem Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int16 mandant)
        {
            return PpsBdeStempelSplitItem
                .Fetch(adapter, stempelId, artIndex, mandant, false);
        }

        public static PpsBdeStempelSplitItem Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int16 mandant, Boolean uncommittedSnapshot)
        {
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(PpsBdeStempelSplitItem.StempelIdFieldID, stempelId);
            parameters.AddClauseParameter(PpsBdeStempelSplitItem.ArtIndexFieldID, artIndex);
            parameters.AddClauseParameter(PpsBdeStempelSplitItem.MandantFieldID, mandant);
            return PpsBdeStempelSplitItem.Fetch(adapter, parameters);
        }

        public static PpsBdeStempelSplitItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBdeStempelSplitItem>(parameters);
        }

        public static Boolean Delete(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int16 mandant)
        {
            PpsBdeStempelSplitItem item = new PpsBdeStempelSplitItem(stempelId, artIndex, mandant);
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// Returns a fresh set on each call, unlike the cached property. An item in the New state
        /// gets an empty set and no query is issued; otherwise rows matching this item's StempelId,
        /// ArtIndex and Mandant are fetched with uncommittedSnapshot false.
        /// </summary>
        public PpsBdeStempelLpSet GetRelatedPpsBdeStempelLp()
        {
            if (this.State == EntityDataState.New)
            {
                return new PpsBdeStempelLpSet();
            }
            return PpsBdeStempelLpSet.Fetch(this.Adapter, this.StempelId, this.ArtIndex, this.Mandant, false);
        }

        /// <summary>
        /// Pushes this item's three key values into a PpsBdeStempelLpItem child so it points at
        /// this split row; for a split item with StempelId 17, ArtIndex 2 and Mandant 1, the
        /// child's PlatzId is kept and its other three keys become 17, 2 and 1. Other child types
        /// are left unchanged.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            if (childEntity is PpsBdeStempelLpItem)
            {
                ((PpsBdeStempelLpItem)childEntity).StempelId = this.StempelId;
                ((PpsBdeStempelLpItem)childEntity).ArtIndex = this.ArtIndex;
                ((PpsBdeStempelLpItem)childEntity).Mandant = this.Mandant;
                return;
            }
        }
    }

    /// <summary>
    /// Strongly-typed entity for the 'PpsBdeStempelSplit' table.
    /// </summary>
    [Serializable]
    public class PpsBdeStempelSplitSet : EntitySet<PpsBdeStempelSplitItem>
    {
        public PpsBdeStempelSplitSet()
        {
        }

        public override Type EntityType => typeof(PpsBdeStempelSplitItem);

        /// <summary>
        /// Loads the split rows of one Mandant with uncommittedSnapshot false.
        /// </summary>
        public static PpsBdeStempelSplitSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            return PpsBdeStempelSplitSet.Fetch(adapter, mandant, false);
        }

        public static PpsBdeStempelSplitSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
        {
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(PpsBdeStempelSplitItem.MandantFieldID, mandant);
            return PpsBdeStempelSplitSet.Fetch(adapter, parameters);
        }

        public static PpsBdeStempelSplitSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBdeStempelSplitSet>(parameters);
        }

        /// <summary>
        /// Searches the loaded rows for the full three-column key and returns the first match found
        /// by base FindFirst.
        /// </summary>
        public PpsBdeStempelSplitItem FindItem(Int32 stempelId, Int16 artIndex, Int16 mandant)
        {
            var predicate = new PredicatePropertyCollection();
            predicate.AddEquals(PpsBdeStempelSplitItem.StempelIdFieldID, stempelId);
            predicate.AddEquals(PpsBdeStempelSplitItem.ArtIndexFieldID, artIndex);
            predicate.AddEquals(PpsBdeStempelSplitItem.MandantFieldID, mandant);
            return base.FindFirst(predicate);
        }

        /// <summary>
        /// Leaves ArtIndex out of the clause, returning every ArtIndex row of one StempelId and
        /// Mandant.
        /// </summary>
        public static PpsBdeStempelSplitSet Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 mandant, Boolean uncommittedSnapshot)
        {
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(PpsBdeStempelSplitItem.StempelIdFieldID, stempelId);
            parameters.AddClauseParameter(PpsBdeStempelSplitItem.MandantFieldID, mandant);
            return PpsBdeStempelSplitSet.Fetch(adapter, parameters);
        }
    }
}
