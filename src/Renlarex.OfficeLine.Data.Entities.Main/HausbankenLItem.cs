/*
 * Represents one HausbankenL row keyed by HB and Mandant. Each column is stored through the base
 * item's field-ID indexer and exposed as a nullable property plus a read-only Value twin.
 * HausbankenItem loads these rows through HausbankenLSet and copies its own Hausbank and Mandant
 * into HB and Mandant. Static Create, Fetch and Delete wrap an IEntityAdapter.
 * UpdateConstrainedData is empty because the override has no child types to update.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class HausbankenLItem : EntityItem
    {
    #region Class -  ItemTemplate
        /// <summary>
        /// HB holds the master's Hausbank value; HausbankenItem.UpdateConstrainedData writes it
        /// here.
        /// </summary>
        public const string HBFieldID = "HB";
        public const string MandantFieldID = "Mandant";
        public const string BLZFieldID = "BLZ";
        public const string KontoFieldID = "Konto";
        /// <summary>
        /// LaufNrScheck reads and writes through this constant, so its string is the field key
        /// actually used. Renaming the property alone does not change that key.
        /// </summary>
        public const string laufNrScheckFieldID = "laufNrScheck";
        public const string BanktypFieldID = "Banktyp";
        public const string CetrelNrFieldID = "CetrelNr";
        public const string ABBLCodeFieldID = "ABBLCode";
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Leaves the key unset and attaches no adapter.
        /// </summary>
        public HausbankenLItem()
        {
            //empty
        }

        /// <summary>
        /// Sets only the key fields. Delete builds its key-only item with this constructor.
        /// </summary>
        public HausbankenLItem(System.String hB, System.Int16 mandant)
        {
            this.HB = hB;
            this.Mandant = mandant;
        }

        /// <summary>
        /// Delegates to the base Clone, which decides what is copied.
        /// </summary>
        public HausbankenLItem(HausbankenLItem source)
        {
            this.Clone(source);
        }

        // ClassItemProperties
        // PropertyItemPK

        public string HB
        {
            get { return GetString(HBFieldID); }
            set { this[HBFieldID] = value; }
        }

        public Int16 Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        // PropertyItemNormal

        public string BLZ
        {
            get { return GetNullableString(BLZFieldID); }
            set { this[BLZFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string BLZValue
        {
            get { return GetString(BLZFieldID); }
        }
        public string Konto
        {
            get { return GetNullableString(KontoFieldID); }
            set { this[KontoFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string KontoValue
        {
            get { return GetString(KontoFieldID); }
        }
        /// <summary>
        /// The getter, the setter and LaufNrScheckValue below all use laufNrScheckFieldID, so all
        /// three see the same value.
        /// </summary>
        public Decimal? LaufNrScheck
        {
            get { return GetNullableDecimal(laufNrScheckFieldID); }
            set { this[laufNrScheckFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Decimal LaufNrScheckValue
        {
            get { return GetDecimal(laufNrScheckFieldID); }
        }
        /// <summary>
        /// Banktyp is a nullable Int16. BanktypValue reads it with GetInt16 instead.
        /// </summary>
        public Int16? Banktyp
        {
            get { return GetNullableInt16(BanktypFieldID); }
            set { this[BanktypFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Int16 BanktypValue
        {
            get { return GetInt16(BanktypFieldID); }
        }
        public string CetrelNr
        {
            get { return GetNullableString(CetrelNrFieldID); }
            set { this[CetrelNrFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string CetrelNrValue
        {
            get { return GetString(CetrelNrFieldID); }
        }
        public string ABBLCode
        {
            get { return GetNullableString(ABBLCodeFieldID); }
            set { this[ABBLCodeFieldID] = value; }
        }

        //Not Null properties carry an additional property xxxValue which ist not bound to the datasource

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string ABBLCodeValue
        {
            get { return GetString(ABBLCodeFieldID); }
        }

        // PropertyItemCortax

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            // Kept as raw bytes under its field ID with no Value twin, and hidden from binding and
            // the property grid.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }





        #endregion

        /// <summary>
        /// Returns this concrete type, matching the pattern in HausbankenItem.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(Renlarex.OfficeLine.Data.Entities.Main.HausbankenLItem); }
        }


        /// <summary>
        /// Differs from the key constructor only in attaching the adapter.
        /// </summary>
        public static HausbankenLItem Create(IEntityAdapter adapter, System.String hB, System.Int16 mandant)
        {
            HausbankenLItem item = new HausbankenLItem(hB, mandant);
            item.Adapter = adapter;
            return item;
        }


                                /// <summary>
                                /// Passes false for uncommittedSnapshot.
                                /// </summary>
                                static public new HausbankenLItem Fetch(IEntityAdapter adapter, System.String hB, System.Int16 mandant)
        {
            return Fetch(adapter, hB, mandant, false);
        }

        /// <summary>
        /// Puts both key fields into the clause list and passes uncommittedSnapshot through
        /// unchanged.
        /// </summary>
        static public new HausbankenLItem Fetch(IEntityAdapter adapter, System.String hB, System.Int16 mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(HBFieldID, hB);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        static public new HausbankenLItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<HausbankenLItem>(parameters);
        }

        /// <summary>
        /// Builds a key-only item and returns only whether TryDelete succeeded; the row is not
        /// fetched first.
        /// </summary>
        static public new bool Delete(IEntityAdapter adapter, System.String hB, System.Int16 mandant)
        {
            HausbankenLItem item = new HausbankenLItem(hB, mandant);
            return adapter.TryDelete(item).IsSucceeded;
        }


        /// <summary>
        /// Empty because this item has no child types to pass its key to.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    }
}
