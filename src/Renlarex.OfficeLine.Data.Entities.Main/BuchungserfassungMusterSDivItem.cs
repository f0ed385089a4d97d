/*
 * Maps one SDiv line of a booking template. An SDiv line has its own integer ID and the parent
 * template's Mustername and Mandant, plus an account, an amount and two cost fields. Properties
 * read and write the inherited field store through the FieldID constants. Single-row Fetch and
 * Delete work by ID alone. BuchungserfassungMusterItem fills in the two parent-key fields when the
 * line is added under a template.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class BuchungserfassungMusterSDivItem : EntityItem
    {
        /// <summary>
        /// Field names for the field store and for query clauses. ID is the key used by Fetch and
        /// Delete.
        /// </summary>
        public const string IDFieldID = "ID";
        public const string MusternameFieldID = "Mustername";
        public const string MandantFieldID = "Mandant";
        public const string SaKtoFieldID = "SaKto";
        public const string BuchungsbetragFieldID = "Buchungsbetrag";
        public const string KstStelleFieldID = "KstStelle";
        public const string KstTraegerFieldID = "KstTraeger";
        public const string TimestampFieldID = "Timestamp";

        #region Constructors

        public BuchungserfassungMusterSDivItem() { }

        /// <summary>
        /// Initializes this instance by cloning the instance specified.
        /// </summary>
        /// <param name="source">The data entity to initialize this instance from. [input]</param>
        public BuchungserfassungMusterSDivItem(BuchungserfassungMusterSDivItem source)
        {
            this.Clone(source);
        }

        #endregion Constructors

        #region Public Properties

        public int ID
        {
            get { return this.GetInt32(IDFieldID); }
            set { this[IDFieldID] = value; }
        }

        /// <summary>
        /// Together with Mandant, links this line to its template. The parent's
        /// UpdateConstrainedData overwrites both fields with the template's key.
        /// </summary>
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

        public string SaKto
        {
            get { return this.GetNullableString(SaKtoFieldID); }
            set { this[SaKtoFieldID] = value; }
        }

        /// <summary>
        /// Non-nullable read of the SaKto field, hidden from property browsers and data binding.
        /// The same pattern applies to the other ...Value properties here.
        /// </summary>
        [Browsable(false), HiddenForDataBinding()]
        public string SaKtoValue { get { return this.GetString(SaKtoFieldID); } }

        public decimal? Buchungsbetrag
        {
            get { return this.GetNullableDecimal(BuchungsbetragFieldID); }
            set { this[BuchungsbetragFieldID] = value; }
        }

        [Browsable(false), HiddenForDataBinding()]
        public decimal BuchungsbetragValue { get { return this.GetDecimal(BuchungsbetragFieldID); } }

        public string KstStelle
        {
            get { return this.GetNullableString(KstStelleFieldID); }
            set { this[KstStelleFieldID] = value; }
        }

        [Browsable(false), HiddenForDataBinding()]
        public string KstStelleValue { get { return this.GetString(KstStelleFieldID); } }

        public string KstTraeger
        {
            get { return this.GetNullableString(KstTraegerFieldID); }
            set { this[KstTraegerFieldID] = value; }
        }

        [Browsable(false), HiddenForDataBinding()]
        public string KstTraegerValue { get { return this.GetString(KstTraegerFieldID); } }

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
            get { return typeof(BuchungserfassungMusterSDivItem); }
        }

        #endregion Public Properties

        #region Public Static Methods

        /// <summary>
        /// Returns an empty, unsaved line bound to the adapter. Neither ID nor the parent key is
        /// set here.
        /// </summary>
        public static BuchungserfassungMusterSDivItem Create(IEntityAdapter adapter)
        {
            var item = new BuchungserfassungMusterSDivItem();
            item.Adapter = adapter;
            return item;
        }

        public static BuchungserfassungMusterSDivItem Fetch(IEntityAdapter adapter, int iD)
        {
            return Fetch(adapter, iD, false);
        }

        /// <summary>
        /// Queries by ID only. The two-argument overload passes false for uncommittedSnapshot.
        /// </summary>
        public static BuchungserfassungMusterSDivItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
        {
            var pk = new QueryParameterList();
            pk.UncommittedSnapshot = uncommittedSnapshot;
            pk.AddClauseParameter(IDFieldID, iD);
            return Fetch(adapter, pk);
        }

        public static BuchungserfassungMusterSDivItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<BuchungserfassungMusterSDivItem>(parameters);
        }

        /// <summary>
        /// Builds an instance that carries only the ID and asks the adapter to delete it. It
        /// returns whether the attempt succeeded.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int iD)
        {
            var item = new BuchungserfassungMusterSDivItem();
            item.ID = iD;
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// Left empty because this entity declares no child entities of its own.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion Public Static Methods
    }
}
