/*
 * Represents a record whose data are a four-part key (PlatzID, Mandant, Artikelnummer,
 * AuspraegungID) and a Timestamp, all held in the field store inherited from EntityItem under the
 * string constants below. Create, Fetch and Delete take the four key parts in that order. Fetch
 * funnels through a QueryParameterList with one clause per key part into adapter.Fetch, and Delete
 * hands a key-only instance to adapter.TryDelete.
 */
using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// LagerplaetzePermanenteIVItem Entity.
    /// </summary>
    [Serializable]
    public class LagerplaetzePermanenteIVItem : EntityItem
    {
        /// <summary>
        /// The values are both the field keys and the clause names used by Fetch;
        /// LagerplaetzePermanenteIVSet uses matching string literals in its Fetch and FindItem, so
        /// the two must be changed together.
        /// </summary>
        public const string PlatzIDFieldID = "PlatzID";
        public const string MandantFieldID = "Mandant";
        public const string ArtikelnummerFieldID = "Artikelnummer";
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the <see cref="LagerplaetzePermanenteIVItem"/> class.
        /// </summary>
        public LagerplaetzePermanenteIVItem() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="LagerplaetzePermanenteIVItem"/> class.
        /// </summary>
        public LagerplaetzePermanenteIVItem(Int32 platzID, Int16 mandant, String artikelnummer, Int32 auspraegungID)
        {
            // Sets all four key parts; only Timestamp is left unset.
            this.PlatzID = platzID;
            this.Mandant = mandant;
            this.Artikelnummer = artikelnummer;
            this.AuspraegungID = auspraegungID;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="LagerplaetzePermanenteIVItem"/> class.
        /// </summary>
        public LagerplaetzePermanenteIVItem(LagerplaetzePermanenteIVItem source)
        {
            // Unlike LagerplaetzeItem, no key field is reset after Clone, so the copy keeps
            // whatever key values Clone brings over.
            this.Clone(source);
        }

        /// <summary>
        /// PlatzID
        /// </summary>
        public Int32 PlatzID
        {
            get { return this.GetInt32(PlatzIDFieldID); }
            set { this[PlatzIDFieldID] = value; }
        }

        /// <summary>
        /// Mandant
        /// </summary>
        /// <remarks>Foreign key column LagerplaetzepermanenteIVMandantLagerplaetzppermIV on Lagerplaetze_p_IV</remarks>
        public Int16 Mandant
        {
            get { return this.GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Artikelnummer
        /// </summary>
        /// <remarks>Foreign key column ArtikelsortimentLagerplaetzepermanenteIV on Lagerplaetze_p_IV</remarks>
        public String Artikelnummer
        {
            // Artikelnummer is a key part read with GetString, and it has no nullable variant or
            // Value twin.
            get { return this.GetString(ArtikelnummerFieldID); }
            set { this[ArtikelnummerFieldID] = value; }
        }

        /// <summary>
        /// AuspraegungID
        /// </summary>
        /// <remarks>Foreign key column ArtikelsortimentLagerplaetzepermanenteIV on Lagerplaetze_p_IV</remarks>
        public Int32 AuspraegungID
        {
            // AuspraegungID is the fourth key part; together with Artikelnummer it forms the
            // foreign key named in the remarks.
            get { return this.GetInt32(AuspraegungIDFieldID); }
            set { this[AuspraegungIDFieldID] = value; }
        }

        /// <summary>
        /// Timestamp
        /// </summary>
        /// <remarks>Useful for concurrency checks</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Byte[] Timestamp
        {
            get { return this.GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        public override Type EntityType
        {
            get { return typeof(LagerplaetzePermanenteIVItem); }
        }

        public static LagerplaetzePermanenteIVItem Create(IEntityAdapter adapter, Int32 platzID, Int16 mandant, String artikelnummer, Int32 auspraegungID)
        {
            // Only builds the item in memory and attaches the adapter; it makes no adapter call.
            return new LagerplaetzePermanenteIVItem(platzID, mandant, artikelnummer, auspraegungID) { Adapter = adapter};
        }

        public static LagerplaetzePermanenteIVItem Fetch(IEntityAdapter adapter, Int32 platzID, Int16 mandant, String artikelnummer, Int32 auspraegungID)
        {
            // Passes false for uncommittedSnapshot.
            return LagerplaetzePermanenteIVItem.Fetch(adapter, platzID, mandant, artikelnummer, auspraegungID, false);
        }

        public static LagerplaetzePermanenteIVItem Fetch(IEntityAdapter adapter, Int32 platzID, Int16 mandant, String artikelnummer, Int32 auspraegungID, Boolean uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // All four key parts become clause parameters, so a lookup matches on the complete key
            // and not on any subset.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(PlatzIDFieldID, platzID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
            parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
            return LagerplaetzePermanenteIVItem.Fetch(adapter, parameters);
        }

        public static LagerplaetzePermanenteIVItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // What is returned when no row matches is left to the adapter.
            return adapter.Fetch<LagerplaetzePermanenteIVItem>(parameters);
        }

        public static Boolean Delete(IEntityAdapter adapter, Int32 platzID, Int16 mandant, String artikelnummer, Int32 auspraegungID)
        {
            // The key instance carries no Timestamp, and only the IsSucceeded flag of the
            // TryDelete result reaches the caller.
            var key = new LagerplaetzePermanenteIVItem(platzID, mandant, artikelnummer, auspraegungID);
            return adapter.TryDelete(key).IsSucceeded;
        }

        // constraint code
        #region Constraint Code

        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
    }
}
