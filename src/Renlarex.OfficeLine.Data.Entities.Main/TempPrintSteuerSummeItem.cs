/*
 * Holds one record as a field bag. Each property reads its field through a typed getter of the
 * EntityItem base and writes it through the base indexer, both keyed by the field ID constants
 * declared below. ConnID, ID, InfodruckId and InfodruckDatum form a four-part key, which the key
 * constructor, Create, the key Fetch overloads and Delete all take in that order and with the same
 * types. Every Fetch path ends in one overload that hands a QueryParameterList to the adapter.
 * Delete builds an item holding only the key and passes it to the adapter.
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
    public class TempPrintSteuerSummeItem : EntityItem
    {
        /// <summary>
        /// These strings are used twice: as the indexer keys for the properties below and as the
        /// clause names in Fetch. Changing a value changes both the stored field key and the name
        /// sent in the adapter's query.
        /// </summary>
        public const string ConnIDFieldID = "ConnID";
        public const string IDFieldID = "ID";
        public const string InfodruckIdFieldID = "InfodruckId";
        public const string InfodruckDatumFieldID = "InfodruckDatum";
        public const string SteuertextFieldID = "Steuertext";
        public const string SteuertextEuroFieldID = "SteuertextEuro";
        public const string SteuersatzFieldID = "Steuersatz";
        public const string SteuerbasisFieldID = "Steuerbasis";
        public const string SteuerbasisEuroFieldID = "SteuerbasisEuro";
        public const string SteuerbetragFieldID = "Steuerbetrag";
        public const string SteuerbetragEuroFieldID = "SteuerbetragEuro";
        public const string ProzentVonFieldID = "ProzentVon";
        public const string TimestampFieldID = "Timestamp";
        
        public TempPrintSteuerSummeItem()
        {
        }

        /// <summary>
        /// Sets only the four key fields, and every other field stays unset until its setter runs.
        /// The parameter order here is the one that Create, Fetch and Delete repeat.
        /// </summary>
        public TempPrintSteuerSummeItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            this.ConnID = connID;
            this.ID = iD;
            this.InfodruckId = infodruckId;
            this.InfodruckDatum = infodruckDatum;
        }

        /// <summary>
        /// Fills the new item from source through the base Clone instead of assigning properties
        /// one at a time.
        /// </summary>
        public TempPrintSteuerSummeItem(TempPrintSteuerSummeItem source)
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
        /// ID is a short, read with GetInt16. The constructor, Create, Fetch, Delete and the set's
        /// FindItem all take a short as well, so a key such as 40000, which is above the short
        /// maximum of 32767, cannot be passed.
        /// </summary>
        public short ID
        {
            get { return GetInt16(IDFieldID); }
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
        /// Each nullable property is paired with a read-only ...Value twin. The twin reads the same
        /// field through the non-nullable getter (GetString or GetDecimal). The twins have no
        /// setter, so every write goes through the nullable property.
        /// </summary>
        public string Steuertext
        {
            get { return GetNullableString(SteuertextFieldID); }
            set { this[SteuertextFieldID] = value;}
        }

        /// <summary>
        /// Browsable(false) keeps this twin out of designer property grids, leaving only the
        /// nullable property listed there.
        /// </summary>
        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string SteuertextValue
        {
            get { return GetString(SteuertextFieldID); }
        }

        public string SteuertextEuro
        {
            get { return GetNullableString(SteuertextEuroFieldID); }
            set { this[SteuertextEuroFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string SteuertextEuroValue
        {
            get { return GetString(SteuertextEuroFieldID); }
        }

        public decimal? Steuersatz
        {
            get { return GetNullableDecimal(SteuersatzFieldID); }
            set { this[SteuersatzFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public decimal SteuersatzValue
        {
            get { return GetDecimal(SteuersatzFieldID); }
        }

        public decimal? Steuerbasis
        {
            get { return GetNullableDecimal(SteuerbasisFieldID); }
            set { this[SteuerbasisFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public decimal SteuerbasisValue
        {
            get { return GetDecimal(SteuerbasisFieldID); }
        }

        public decimal? SteuerbasisEuro
        {
            get { return GetNullableDecimal(SteuerbasisEuroFieldID); }
            set { this[SteuerbasisEuroFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public decimal SteuerbasisEuroValue
        {
            get { return GetDecimal(SteuerbasisEuroFieldID); }
        }

        public decimal? Steuerbetrag
        {
            get { return GetNullableDecimal(SteuerbetragFieldID); }
            set { this[SteuerbetragFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public decimal SteuerbetragValue
        {
            get { return GetDecimal(SteuerbetragFieldID); }
        }

        public decimal? SteuerbetragEuro
        {
            get { return GetNullableDecimal(SteuerbetragEuroFieldID); }
            set { this[SteuerbetragEuroFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public decimal SteuerbetragEuroValue
        {
            get { return GetDecimal(SteuerbetragEuroFieldID); }
        }

        public string ProzentVon
        {
            get { return GetNullableString(ProzentVonFieldID); }
            set { this[ProzentVonFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string ProzentVonValue
        {
            get { return GetString(ProzentVonFieldID); }
        }
        
        /// <summary>
        /// Timestamp has a setter, unlike the ...Value twins. It plays no part in the key, the
        /// Fetch clauses or Delete.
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
        /// Reports the concrete item type. The set class returns this same type from its own
        /// EntityType.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(TempPrintSteuerSummeItem); }
        }

        #endregion

        #region Item Factories

        /// <summary>
        /// Only builds the item in memory. The object initializer attaches the adapter after the
        /// constructor has set the key fields, and nothing is fetched or written here.
        /// </summary>
        public static TempPrintSteuerSummeItem Create(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            return new TempPrintSteuerSummeItem(connID, iD, infodruckId, infodruckDatum) { Adapter = adapter };
        }

        /// <summary>
        /// Passes false for uncommittedSnapshot and forwards to the overload below.
        /// </summary>
        public static TempPrintSteuerSummeItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
        }

        public static TempPrintSteuerSummeItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            // The snapshot flag is set first on the list. Each key field is then added as a clause
            // parameter under its field ID constant, in key order.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            parameters.AddClauseParameter(IDFieldID, iD);
            parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
            parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
            

            // Both key overloads end here, so this is the one place that calls adapter.Fetch for a
            // single item. Callers may also pass a list they built themselves.
            return Fetch(adapter, parameters);
        }

        public static TempPrintSteuerSummeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<TempPrintSteuerSummeItem>(parameters);
        }

        #endregion

        #region Item Deleters
        
        /// <summary>
        /// Builds a fresh item that holds only the four key fields and has no Adapter assigned,
        /// then lets adapter.TryDelete act on it. Only IsSucceeded from the result is returned, so
        /// a false result carries no detail.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            TempPrintSteuerSummeItem item = new TempPrintSteuerSummeItem(connID, iD, infodruckId, infodruckDatum);
            return adapter.TryDelete(item).IsSucceeded;
        }

        #endregion

        #region Constrained Data Access

        /// <summary>
        /// Empty override of the base hook, so whatever child entity is passed, none of this item's
        /// fields change.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
    } // end class
} // end namespace
