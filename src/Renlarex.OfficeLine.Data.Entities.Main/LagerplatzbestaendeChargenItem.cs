/*
 * Represents a record keyed by BestandsID, Mandant and Charge, with a nullable Menge, a nullable
 * PickPosID and a Timestamp, stored in the field store inherited from EntityItem under the string
 * constants below. Nullable fields have a settable nullable property and a read-only Value twin
 * reading the same key through the non-nullable getter. Create, Fetch and Delete take the three
 * key parts in that order. Fetch builds a QueryParameterList with one clause per key part for
 * adapter.Fetch, and Delete passes a key-only instance to adapter.TryDelete.
 */
using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// LagerplatzbestaendeChargenItem Entity.
    /// </summary>
    [Serializable]
    public class LagerplatzbestaendeChargenItem : EntityItem
    {
        /// <summary>
        /// These values serve as field keys and as Fetch clause names;
        /// LagerplatzbestaendeChargenSet repeats "BestandsID", "Mandant" and "Charge" as literals,
        /// so renaming must touch both files.
        /// </summary>
        public const string BestandsIDFieldID = "BestandsID";
        public const string MandantFieldID = "Mandant";
        public const string ChargeFieldID = "Charge";
        public const string MengeFieldID = "Menge";
        public const string PickPosIDFieldID = "PickPosID";
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the <see cref="LagerplatzbestaendeChargenItem"/> class.
        /// </summary>
        public LagerplatzbestaendeChargenItem() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="LagerplatzbestaendeChargenItem"/> class.
        /// </summary>
        public LagerplatzbestaendeChargenItem(Int32 bestandsID, Int16 mandant, String charge)
        {
            // Only the three key parts are set, leaving Menge, PickPosID and Timestamp unset.
            this.BestandsID = bestandsID;
            this.Mandant = mandant;
            this.Charge = charge;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="LagerplatzbestaendeChargenItem"/> class.
        /// </summary>
        public LagerplatzbestaendeChargenItem(LagerplatzbestaendeChargenItem source)
        {
            // No key field is reset after Clone, so the copy keeps whatever key values Clone
            // brings over.
            this.Clone(source);
        }

        /// <summary>
        /// BestandsID
        /// </summary>
        public Int32 BestandsID
        {
            get { return this.GetInt32(BestandsIDFieldID); }
            set { this[BestandsIDFieldID] = value; }
        }

        /// <summary>
        /// Mandant
        /// </summary>
        public Int16 Mandant
        {
            get { return this.GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Charge
        /// </summary>
        public String Charge
        {
            // Charge is the string key part, read with GetString; it has no nullable variant.
            get { return this.GetString(ChargeFieldID); }
            set { this[ChargeFieldID] = value; }
        }

        /// <summary>
        /// Menge
        /// </summary>
        public Decimal? Menge
        {
            // The setter accepts null, and MengeValue reads the same key through GetDecimal, so
            // the two getters differ only in how an absent or null value is returned.
            get { return this.GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }

        /// <summary>
        /// Menge (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Decimal MengeValue
        {
            get { return this.GetDecimal(MengeFieldID); }
        }

        /// <summary>
        /// PickPosID
        /// </summary>
        public Int32? PickPosID
        {
            // PickPosID is not a key part, so the Fetch, FindItem and Delete methods never filter
            // or match on it.
            get { return this.GetNullableInt32(PickPosIDFieldID); }
            set { this[PickPosIDFieldID] = value; }
        }

        /// <summary>
        /// PickPosID (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int32 PickPosIDValue
        {
            get { return this.GetInt32(PickPosIDFieldID); }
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
            get { return typeof(LagerplatzbestaendeChargenItem); }
        }

        public static LagerplatzbestaendeChargenItem Create(IEntityAdapter adapter, Int32 bestandsID, Int16 mandant, String charge)
        {
            // Builds the item in memory with the key and adapter only; it makes no adapter call.
            return new LagerplatzbestaendeChargenItem(bestandsID, mandant, charge) { Adapter = adapter};
        }

        public static LagerplatzbestaendeChargenItem Fetch(IEntityAdapter adapter, Int32 bestandsID, Int16 mandant, String charge)
        {
            // Passes false for uncommittedSnapshot.
            return LagerplatzbestaendeChargenItem.Fetch(adapter, bestandsID, mandant, charge, false);
        }

        public static LagerplatzbestaendeChargenItem Fetch(IEntityAdapter adapter, Int32 bestandsID, Int16 mandant, String charge, Boolean uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Three clause parameters are added, one per key part; LagerplatzbestaendeChargenSet
            // offers a Fetch with only BestandsID and Mandant for retrieving all Charge rows of
            // one BestandsID.
            parameters.AddClauseParameter(BestandsIDFieldID, bestandsID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(ChargeFieldID, charge);
            return LagerplatzbestaendeChargenItem.Fetch(adapter, parameters);
        }

        public static LagerplatzbestaendeChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // What comes back when no row matches is decided by the adapter.
            return adapter.Fetch<LagerplatzbestaendeChargenItem>(parameters);
        }

        public static Boolean Delete(IEntityAdapter adapter, Int32 bestandsID, Int16 mandant, String charge)
        {
            // The key instance carries no Timestamp or Menge, and the caller gets only the
            // IsSucceeded flag of the result.
            var key = new LagerplatzbestaendeChargenItem(bestandsID, mandant, charge);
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
