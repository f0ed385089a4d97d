/*
 * Maps one TDiv line of a booking template. A TDiv line has its own integer ID and the parent's
 * Mustername and Mandant, plus a debit/credit flag, two cost fields and an amount. Properties read
 * and write the inherited field store through the FieldID constants. Fetch and Delete address a
 * single line by ID. BuchungserfassungMusterItem sets the two parent-key fields when the line is
 * placed under a template.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class BuchungserfassungMusterTDivItem : EntityItem
    {
        /// <summary>
        /// Field names for the field store and query clauses. ID is the key for single-row Fetch
        /// and Delete.
        /// </summary>
        public const string IDFieldID = "ID";
        public const string MusternameFieldID = "Mustername";
        public const string MandantFieldID = "Mandant";
        public const string IstSollFieldID = "IstSoll";
        public const string KstStelleFieldID = "KstStelle";
        public const string KstTraegerFieldID = "KstTraeger";
        public const string BetragFieldID = "Betrag";
        public const string TimestampFieldID = "Timestamp";

        #region Constructors

        public BuchungserfassungMusterTDivItem() { }

        /// <summary>
        /// Initializes this instance by cloning the instance specified.
        /// </summary>
        /// <param name="source">The data entity to initialize this instance from. [input]</param>
        public BuchungserfassungMusterTDivItem(BuchungserfassungMusterTDivItem source)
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
        /// Stored as a short flag. True writes -1 and false writes 0. On read, Convert.ToBoolean
        /// treats any nonzero value as true, so a stored 1 also reads as true.
        /// </summary>
        public bool IstSoll
        {
            get { return Convert.ToBoolean(this.GetInt16(IstSollFieldID)); }
            set { this[IstSollFieldID] = (value ? (short)(-1) : (short)0); }
        }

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

        /// <summary>
        /// Nullable amount. BetragValue reads the same field through the non-nullable getter and is
        /// hidden from property browsers and data binding.
        /// </summary>
        public decimal? Betrag
        {
            get { return this.GetNullableDecimal(BetragFieldID); }
            set { this[BetragFieldID] = value; }
        }

        [Browsable(false), HiddenForDataBinding()]
        public decimal BetragValue { get { return this.GetDecimal(BetragFieldID); } }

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
            get { return typeof(BuchungserfassungMusterTDivItem); }
        }

        #endregion Public Properties

        #region Public Static Methods

        /// <summary>
        /// Returns an empty, unsaved line bound to the adapter. The parent key is filled in by the
        /// template's UpdateConstrainedData.
        /// </summary>
        public static BuchungserfassungMusterTDivItem Create(IEntityAdapter adapter)
        {
            var item = new BuchungserfassungMusterTDivItem();
            item.Adapter = adapter;
            return item;
        }

        public static BuchungserfassungMusterTDivItem Fetch(IEntityAdapter adapter, int iD)
        {
            return Fetch(adapter, iD, false);
        }

        /// <summary>
        /// Queries by ID only. The two-argument overload passes false for uncommittedSnapshot.
        /// </summary>
        public static BuchungserfassungMusterTDivItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
        {
            var pk = new QueryParameterList();
            pk.UncommittedSnapshot = uncommittedSnapshot;
            pk.AddClauseParameter(IDFieldID, iD);
            return Fetch(adapter, pk);
        }

        public static BuchungserfassungMusterTDivItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<BuchungserfassungMusterTDivItem>(parameters);
        }

        /// <summary>
        /// Deletes through a key-only instance that carries just the ID. It returns only whether
        /// the adapter reported success.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int iD)
        {
            var item = new BuchungserfassungMusterTDivItem();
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
