/*
 * Maps rows of the PpsBdeStempelLpSerienNr table to a typed item and a typed set. Each column is
 * stored in the base entity under the string key held by one of the FieldID constants. The item is
 * keyed by StempelId, ArtIndex, PlatzId, SerienNr and Mandant, and its static Create, Fetch and
 * Delete methods turn those values into an adapter call. The item Fetch overloads all funnel into
 * the one that takes a QueryParameterList. The set loads rows by Mandant alone, by the key without
 * SerienNr, or by any parameter list, and FindItem searches rows already loaded in memory.
 */
using System;
using System.Data;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Strongly-typed entity for the 'PpsBdeStempelLpSerienNr' table.
    /// </summary>
    [Serializable]
    public class PpsBdeStempelLpSerienNrItem : EntityItem
    {
        /// <summary>
        /// Column names used as keys into the base entity's value store, as query clause names and
        /// as predicate names; renaming one changes which column every getter, setter, Fetch and
        /// FindItem refers to.
        /// </summary>
        public const String StempelIdFieldID = "StempelId";
        public const String ArtIndexFieldID = "ArtIndex";
        public const String PlatzIdFieldID = "PlatzId";
        public const String SerienNrFieldID = "SerienNr";
        public const String MandantFieldID = "Mandant";
        public const String TimestampFieldID = "Timestamp";

        public PpsBdeStempelLpSerienNrItem()
        {
        }

        /// <summary>
        /// Fills only the five key columns, which is all that Create and Delete need to identify
        /// one row.
        /// </summary>
        public PpsBdeStempelLpSerienNrItem(Int32 stempelId, Int16 artIndex, Int32 platzId, String serienNr, Int16 mandant)
        {
            this.StempelId = stempelId;
            this.ArtIndex = artIndex;
            this.PlatzId = platzId;
            this.SerienNr = serienNr;
            this.Mandant = mandant;
        }

        /// <summary>
        /// Copies the source's values through the base Clone instead of setting each property here.
        /// </summary>
        public PpsBdeStempelLpSerienNrItem(PpsBdeStempelLpSerienNrItem source)
        {
            base.Clone(source);
        }

        public Int32 StempelId
        {
            get { return this.GetInt32(PpsBdeStempelLpSerienNrItem.StempelIdFieldID); }
            set { this[PpsBdeStempelLpSerienNrItem.StempelIdFieldID] = value; }
        }

        public Int16 ArtIndex
        {
            get { return this.GetInt16(PpsBdeStempelLpSerienNrItem.ArtIndexFieldID); }
            set { this[PpsBdeStempelLpSerienNrItem.ArtIndexFieldID] = value; }
        }

        public Int32 PlatzId
        {
            get { return this.GetInt32(PpsBdeStempelLpSerienNrItem.PlatzIdFieldID); }
            set { this[PpsBdeStempelLpSerienNrItem.PlatzIdFieldID] = value; }
        }

        /// <summary>
        /// Part of the key, read with the non-nullable GetString, unlike the optional string
        /// columns of other entities that use GetNullableString.
        /// </summary>
        public String SerienNr
        {
            get { return this.GetString(PpsBdeStempelLpSerienNrItem.SerienNrFieldID); }
            set { this[PpsBdeStempelLpSerienNrItem.SerienNrFieldID] = value; }
        }

        public Int16 Mandant
        {
            get { return this.GetInt16(PpsBdeStempelLpSerienNrItem.MandantFieldID); }
            set { this[PpsBdeStempelLpSerienNrItem.MandantFieldID] = value; }
        }

        /// <summary>
        /// Hidden from data binding and from property browsers, so grids bound to these items do
        /// not show the raw byte array.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public Byte[] Timestamp
        {
            get { return this.GetBytes(PpsBdeStempelLpSerienNrItem.TimestampFieldID); }
            set { this[PpsBdeStempelLpSerienNrItem.TimestampFieldID] = value; }
        }

        public override Type EntityType => typeof(PpsBdeStempelLpSerienNrItem);

        /// <summary>
        /// Builds an item in memory and attaches the adapter; nothing is read from or written to
        /// the database here.
        /// </summary>
        public static PpsBdeStempelLpSerienNrItem Create(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, String serienNr, Int16 mandant)
        {
            return new PpsBdeStempelLpSerienNrItem(stempelId, artIndex, platzId, serienNr, mandant) { Adapter = adapter };
        }

        /// <summary>
        /// Shorthand for the overload below with uncommittedSnapshot false.
        /// </summary>
        public static PpsBdeStempelLpSerienNrItem Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, String serienNr, Int16 mandant)
        {
            return PpsBdeStempelLpSerienNrItem
                .Fetch(adapter, stempelId, artIndex, platzId, serienNr, mandant, false);
        }

        public static PpsBdeStempelLpSerienNrItem Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, String serienNr, Int16 mandant, Boolean uncommittedSnapshot)
        {
            // Each key value becomes a clause parameter named after its column, so the lookup is
            // by the full five-column key.
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(PpsBdeStempelLpSerienNrItem.StempelIdFieldID, stempelId);
            parameters.AddClauseParameter(PpsBdeStempelLpSerienNrItem.ArtIndexFieldID, artIndex);
            parameters.AddClauseParameter(PpsBdeStempelLpSerienNrItem.PlatzIdFieldID, platzId);
            parameters.AddClauseParameter(PpsBdeStempelLpSerienNrItem.SerienNrFieldID, serienNr);
            parameters.AddClauseParameter(PpsBdeStempelLpSerienNrItem.MandantFieldID, mandant);
            return PpsBdeStempelLpSerienNrItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// All item Fetch overloads end here; callers can pass their own parameter list to query by
        /// other columns.
        /// </summary>
        public static PpsBdeStempelLpSerienNrItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBdeStempelLpSerienNrItem>(parameters);
        }

        /// <summary>
        /// Builds a key-only item without an adapter and hands it to TryDelete, returning the
        /// result's IsSucceeded flag instead of the result object.
        /// </summary>
        public static Boolean Delete(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, String serienNr, Int16 mandant)
        {
            PpsBdeStempelLpSerienNrItem item = new PpsBdeStempelLpSerienNrItem(stempelId, artIndex, platzId, serienNr, mandant);
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// Left empty: unlike PpsBdeStempelSplitItem, this item copies no key values into any child
        /// entity.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }

    /// <summary>
    /// Strongly-typed entity for the 'PpsBdeStempelLpSerienNr' table.
    /// </summary>
    [Serializable]
    public class PpsBdeStempelLpSerienNrSet : EntitySet<PpsBdeStempelLpSerienNrItem>
    {
        public PpsBdeStempelLpSerienNrSet()
        {
        }

        public override Type EntityType => typeof(PpsBdeStempelLpSerienNrItem);

        /// <summary>
        /// Loads the rows of one Mandant, without an uncommitted snapshot.
        /// </summary>
        public static PpsBdeStempelLpSerienNrSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            return PpsBdeStempelLpSerienNrSet.Fetch(adapter, mandant, false);
        }

        public static PpsBdeStempelLpSerienNrSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
        {
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(PpsBdeStempelLpSerienNrItem.MandantFieldID, mandant);
            return PpsBdeStempelLpSerienNrSet.Fetch(adapter, parameters);
        }

        public static PpsBdeStempelLpSerienNrSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
        {
            return adapter.Fetch<PpsBdeStempelLpSerienNrSet>(parameters);
        }

        /// <summary>
        /// Searches only the rows already in this set, matching all five key columns for equality,
        /// and returns what base FindFirst yields for the first match; no database query is made.
        /// </summary>
        public PpsBdeStempelLpSerienNrItem FindItem(Int32 stempelId, Int16 artIndex, Int32 platzId, String serienNr, Int16 mandant)
        {
            var predicate = new PredicatePropertyCollection();
            predicate.AddEquals(PpsBdeStempelLpSerienNrItem.StempelIdFieldID, stempelId);
            predicate.AddEquals(PpsBdeStempelLpSerienNrItem.ArtIndexFieldID, artIndex);
            predicate.AddEquals(PpsBdeStempelLpSerienNrItem.PlatzIdFieldID, platzId);
            predicate.AddEquals(PpsBdeStempelLpSerienNrItem.SerienNrFieldID, serienNr);
            predicate.AddEquals(PpsBdeStempelLpSerienNrItem.MandantFieldID, mandant);
            return base.FindFirst(predicate);
        }

        /// <summary>
        /// Leaves SerienNr out of the clause, so the result holds every serial number row for one
        /// StempelId, ArtIndex, PlatzId and Mandant; for example 17, 1, 3 and 1 return all serial
        /// numbers stored under that combination.
        /// </summary>
        public static PpsBdeStempelLpSerienNrSet Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, Int16 mandant, Boolean uncommittedSnapshot)
        {
            var parameters = new Renlarex.OfficeLine.Data.QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(PpsBdeStempelLpSerienNrItem.StempelIdFieldID, stempelId);
            parameters.AddClauseParameter(PpsBdeStempelLpSerienNrItem.ArtIndexFieldID, artIndex);
            parameters.AddClauseParameter(PpsBdeStempelLpSerienNrItem.PlatzIdFieldID, platzId);
            parameters.AddClauseParameter(PpsBdeStempelLpSerienNrItem.MandantFieldID, mandant);
            return PpsBdeStempelLpSerienNrSet.Fetch(adapter, parameters);
        }
    }
}
