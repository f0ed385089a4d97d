/*
 * Holds one record as a field bag. Properties read through the EntityItem base's typed getters and
 * write through its indexer, each keyed by a field ID constant. The key is ConnID, ID, InfodruckId
 * and InfodruckDatum, where ID is an int. The key constructor, Create, the Fetch overloads and
 * Delete all take these in that order. Skonto maps a bool onto a short field, and BetragDrucken
 * keeps its short as a number. All Fetch calls converge on one adapter.Fetch, and Delete passes a
 * key-only item to adapter.TryDelete.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.ComponentModel;
using System.Linq.Expressions;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Configuration;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable()]
    public class TempPrintUeberweisungItem : EntityItem
    {
        /// <summary>
        /// These strings serve as both the indexer keys for the properties and the clause names in
        /// Fetch. Changing one changes the stored key and the query name together.
        /// </summary>
        public const string ConnIDFieldID = "ConnID";
        public const string IDFieldID = "ID";
        public const string InfodruckIdFieldID = "InfodruckId";
        public const string InfodruckDatumFieldID = "InfodruckDatum";
        public const string HausbankFieldID = "Hausbank";
        public const string BLZFieldID = "BLZ";
        public const string KontoFieldID = "Konto";
        public const string VWZFieldID = "VWZ";
        public const string BetragDruckenFieldID = "BetragDrucken";
        public const string WKZFieldID = "WKZ";
        public const string BetragFieldID = "Betrag";
        public const string SkontoFieldID = "Skonto";
        public const string TimestampFieldID = "Timestamp";
        
        public TempPrintUeberweisungItem()
        {
        }

        /// <summary>
        /// Sets only the four key fields, and all other fields stay unset until their setters run.
        /// </summary>
        public TempPrintUeberweisungItem(int connID, int iD, int infodruckId, DateTime infodruckDatum)
        {
            this.ConnID = connID;
            this.ID = iD;
            this.InfodruckId = infodruckId;
            this.InfodruckDatum = infodruckDatum;
        }

        /// <summary>
        /// Fills the new item from source via the base Clone instead of assigning properties one by
        /// one.
        /// </summary>
        public TempPrintUeberweisungItem(TempPrintUeberweisungItem source)
        {
            Clone(source);
        }

        #region Domain Properties

        public int ConnID
        {
            get { return GetInt32(ConnIDFieldID); }
            set { this[ConnIDFieldID] = value; }
        }

        /// <summary>
        /// ID is an int read with GetInt32, so a value such as 40000 fits here. The constructor,
        /// Create, Fetch and Delete take an int to match.
        /// </summary>
        public int ID
        {
            get { return GetInt32(IDFieldID); }
            set { this[IDFieldID] = value; }
        }

        public int InfodruckId
        {
            get { return GetInt32(InfodruckIdFieldID); }
            set { this[InfodruckIdFieldID] = value; }
        }

        public DateTime InfodruckDatum
        {
            get { return GetDateTime(InfodruckDatumFieldID); }
            set { this[InfodruckDatumFieldID] = value; }
        }

        /// <summary>
        /// The nullable property carries the setter. Its hidden ...Value twin reads the same field
        /// through GetString and has no setter, and the other nullable fields follow the same
        /// pattern.
        /// </summary>
        public string Hausbank
        {
            get { return GetNullableString(HausbankFieldID); }
            set { this[HausbankFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string HausbankValue
        {
            get { return GetString(HausbankFieldID); }
        }

        public string BLZ
        {
            get { return GetNullableString(BLZFieldID); }
            set { this[BLZFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string BLZValue
        {
            get { return GetString(BLZFieldID); }
        }

        public string Konto
        {
            get { return GetNullableString(KontoFieldID); }
            set { this[KontoFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string KontoValue
        {
            get { return GetString(KontoFieldID); }
        }

        public string VWZ
        {
            get { return GetNullableString(VWZFieldID); }
            set { this[VWZFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string VWZValue
        {
            get { return GetString(VWZFieldID); }
        }

        /// <summary>
        /// BetragDrucken is a short? with a short twin read by GetInt16. Unlike Skonto, no bool
        /// mapping is applied to it.
        /// </summary>
        public short? BetragDrucken
        {
            get { return GetNullableInt16(BetragDruckenFieldID); }
            set { this[BetragDruckenFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public short BetragDruckenValue
        {
            get { return GetInt16(BetragDruckenFieldID); }
        }

        public string WKZ
        {
            get { return GetNullableString(WKZFieldID); }
            set { this[WKZFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string WKZValue
        {
            get { return GetString(WKZFieldID); }
        }

        public decimal? Betrag
        {
            get { return GetNullableDecimal(BetragFieldID); }
            set { this[BetragFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public decimal BetragValue
        {
            get { return GetDecimal(BetragFieldID); }
        }

        /// <summary>
        /// True is written as (short)-1 and false as (short)0, and the casts keep the written value
        /// a short to match the GetInt16 read. Convert.ToBoolean treats any nonzero short as true,
        /// so a stored 1 reads as true and is saved back as -1.
        /// </summary>
        public bool Skonto
        {
            get { return Convert.ToBoolean(GetInt16(SkontoFieldID)); }
            set 
            {
                if (value)
                {
                    this[SkontoFieldID] = (short)-1;
                }
                else
                {
                    this[SkontoFieldID] = (short)0;
                }
            }
        }
        
        /// <summary>
        /// Timestamp has a setter, unlike the ...Value twins. It is not used in the key, the Fetch
        /// clauses or Delete.
        /// </summary>
        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        #endregion

        #region Type Overrides

        /// <summary>
        /// Reports the concrete item type used for this entity.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(TempPrintUeberweisungItem); }
        }

        #endregion

        #region Item Factories

        /// <summary>
        /// Builds the item in memory only. The object initializer attaches the adapter after the
        /// constructor has set the key, and nothing is fetched or saved here.
        /// </summary>
        public static TempPrintUeberweisungItem Create(IEntityAdapter adapter, int connID, int iD, int infodruckId, DateTime infodruckDatum)
        {
            return new TempPrintUeberweisungItem(connID, iD, infodruckId, infodruckDatum) { Adapter = adapter };
        }

        /// <summary>
        /// Passes false for uncommittedSnapshot and forwards to the overload below.
        /// </summary>
        public static TempPrintUeberweisungItem Fetch(IEntityAdapter adapter, int connID, int iD, int infodruckId, DateTime infodruckDatum)
        {
            return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
        }

        public static TempPrintUeberweisungItem Fetch(IEntityAdapter adapter, int connID, int iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            // The snapshot flag is set first. Then each key field is added as a clause parameter
            // under its field ID constant, with ID going in as an int.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            parameters.AddClauseParameter(IDFieldID, iD);
            parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
            parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
            

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// The one place where an item Fetch reaches the adapter. The key overloads end here, and
        /// callers may pass their own clause list.
        /// </summary>
        public static TempPrintUeberweisungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<TempPrintUeberweisungItem>(parameters);
        }

        #endregion

        #region Item Deleters
        
        /// <summary>
        /// Builds an item holding only the key and no Adapter, then lets adapter.TryDelete act on
        /// it. Only IsSucceeded comes back, so a false result gives no reason.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int connID, int iD, int infodruckId, DateTime infodruckDatum)
        {
            TempPrintUeberweisungItem item = new TempPrintUeberweisungItem(connID, iD, infodruckId, infodruckDatum);
            return adapter.TryDelete(item).IsSucceeded;
        }

        #endregion

        #region Constrained Data Access

        /// <summary>
        /// Empty override of the base hook, so a call with any child entity leaves this item's
        /// fields unchanged.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
    } // end class
} // end namespace
