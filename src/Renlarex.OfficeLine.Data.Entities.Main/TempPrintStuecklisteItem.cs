/*
 * Holds one record as a field bag. Properties read through the EntityItem base's typed getters and
 * write through its indexer, each keyed by a field ID constant. ConnID, ID (a short), InfodruckId
 * and InfodruckDatum form the key, and the key constructor, Create, the Fetch overloads, Delete
 * and the set's FindItem all take it in that order. Most other fields are nullable strings or
 * numbers with a read-only ...Value twin, while FirstElement maps a bool onto a short field. Fetch
 * overloads converge on one adapter.Fetch call, and Delete hands a key-only item to
 * adapter.TryDelete.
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
    public class TempPrintStuecklisteItem : EntityItem
    {
        /// <summary>
        /// These strings are both the indexer keys used by the properties and the clause names used
        /// by Fetch. The set's FindItem repeats the four key names as literals, so renaming one
        /// here means updating it there too.
        /// </summary>
        public const string ConnIDFieldID = "ConnID";
        public const string IDFieldID = "ID";
        public const string InfodruckIdFieldID = "InfodruckId";
        public const string InfodruckDatumFieldID = "InfodruckDatum";
        public const string ArtikelnummerFieldID = "Artikelnummer";
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string Bezeichnung1FieldID = "Bezeichnung1";
        public const string Bezeichnung2FieldID = "Bezeichnung2";
        public const string MengeFieldID = "Menge";
        public const string MengeneinheitFieldID = "Mengeneinheit";
        public const string MengeNKSFieldID = "MengeNKS";
        public const string LagerortFieldID = "Lagerort";
        public const string AuspraegungstextFieldID = "Auspraegungstext";
        public const string FirstElementFieldID = "FirstElement";
        public const string StuecklistenTextFieldID = "StuecklistenText";
        public const string TimestampFieldID = "Timestamp";
        
        public TempPrintStuecklisteItem()
        {
        }

        /// <summary>
        /// Sets only the key fields. Every other field stays unset until its setter is called.
        /// </summary>
        public TempPrintStuecklisteItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            this.ConnID = connID;
            this.ID = iD;
            this.InfodruckId = infodruckId;
            this.InfodruckDatum = infodruckDatum;
        }

        /// <summary>
        /// Fills the new item from source through the base Clone instead of copying properties one
        /// by one.
        /// </summary>
        public TempPrintStuecklisteItem(TempPrintStuecklisteItem source)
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
        /// ID is a short read with GetInt16. Every key-taking member and FindItem use short for it,
        /// so values above 32767 cannot be passed.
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
        /// The nullable property is the one with a setter. The hidden ...Value twin below reads the
        /// same field through GetString, and each other nullable field follows the same pattern.
        /// </summary>
        public string Artikelnummer
        {
            get { return GetNullableString(ArtikelnummerFieldID); }
            set { this[ArtikelnummerFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string ArtikelnummerValue
        {
            get { return GetString(ArtikelnummerFieldID); }
        }

        /// <summary>
        /// AuspraegungID is an int? read with GetNullableInt32. Its twin reads the same field with
        /// GetInt32 into a plain int.
        /// </summary>
        public int? AuspraegungID
        {
            get { return GetNullableInt32(AuspraegungIDFieldID); }
            set { this[AuspraegungIDFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public int AuspraegungIDValue
        {
            get { return GetInt32(AuspraegungIDFieldID); }
        }

        public string Bezeichnung1
        {
            get { return GetNullableString(Bezeichnung1FieldID); }
            set { this[Bezeichnung1FieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string Bezeichnung1Value
        {
            get { return GetString(Bezeichnung1FieldID); }
        }

        public string Bezeichnung2
        {
            get { return GetNullableString(Bezeichnung2FieldID); }
            set { this[Bezeichnung2FieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string Bezeichnung2Value
        {
            get { return GetString(Bezeichnung2FieldID); }
        }

        /// <summary>
        /// Menge is a decimal?, and MengeNKS further down is a separate short? field. No code in
        /// this class combines the two.
        /// </summary>
        public decimal? Menge
        {
            get { return GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public decimal MengeValue
        {
            get { return GetDecimal(MengeFieldID); }
        }

        public string Mengeneinheit
        {
            get { return GetNullableString(MengeneinheitFieldID); }
            set { this[MengeneinheitFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string MengeneinheitValue
        {
            get { return GetString(MengeneinheitFieldID); }
        }

        public short? MengeNKS
        {
            get { return GetNullableInt16(MengeNKSFieldID); }
            set { this[MengeNKSFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public short MengeNKSValue
        {
            get { return GetInt16(MengeNKSFieldID); }
        }

        public string Lagerort
        {
            get { return GetNullableString(LagerortFieldID); }
            set { this[LagerortFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string LagerortValue
        {
            get { return GetString(LagerortFieldID); }
        }

        public string Auspraegungstext
        {
            get { return GetNullableString(AuspraegungstextFieldID); }
            set { this[AuspraegungstextFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string AuspraegungstextValue
        {
            get { return GetString(AuspraegungstextFieldID); }
        }

        /// <summary>
        /// True is stored as (short)-1 and false as (short)0. The casts make the written value a
        /// short instead of an int literal, matching the GetInt16 read. Reading uses
        /// Convert.ToBoolean, so any nonzero short counts as true. For example, a stored 1 reads as
        /// true, and writing that true back stores -1.
        /// </summary>
        public bool FirstElement
        {
            get { return Convert.ToBoolean(GetInt16(FirstElementFieldID)); }
            set 
            {
                if (value)
                {
                    this[FirstElementFieldID] = (short)-1;
                }
                else
                {
                    this[FirstElementFieldID] = (short)0;
                }
            }
        }

        public string StuecklistenText
        {
            get { return GetNullableString(StuecklistenTextFieldID); }
            set { this[StuecklistenTextFieldID] = value;}
        }

        [global::System.ComponentModel.Browsable(false)]
        [Renlarex.Core.ComponentModel.HiddenForDataBinding()]
        public string StuecklistenTextValue
        {
            get { return GetString(StuecklistenTextFieldID); }
        }
        
        /// <summary>
        /// Timestamp has a setter, unlike the ...Value twins, and is not part of the key or the
        /// Fetch clauses.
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
        /// Reports the concrete item type. TempPrintStuecklisteSet returns the same type from its
        /// EntityType.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(TempPrintStuecklisteItem); }
        }

        #endregion

        #region Item Factories

        /// <summary>
        /// Builds the item in memory only. The adapter is attached by the object initializer after
        /// the constructor has set the key, and nothing is fetched or saved.
        /// </summary>
        public static TempPrintStuecklisteItem Create(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            return new TempPrintStuecklisteItem(connID, iD, infodruckId, infodruckDatum) { Adapter = adapter };
        }

        /// <summary>
        /// Uses false for uncommittedSnapshot and forwards to the overload below.
        /// </summary>
        public static TempPrintStuecklisteItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
        }

        public static TempPrintStuecklisteItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
        {
            // The snapshot flag goes on the list first. Then each key field is added as a clause
            // parameter under its field ID constant.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            parameters.AddClauseParameter(IDFieldID, iD);
            parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
            parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
            

            // Hands the filled list to the general overload, so every key lookup takes the same
            // path to the adapter.
            return Fetch(adapter, parameters);
        }

        public static TempPrintStuecklisteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The single place where an item Fetch reaches the adapter. Callers with their own
            // clause list can call it directly.
            return adapter.Fetch<TempPrintStuecklisteItem>(parameters);
        }

        #endregion

        #region Item Deleters
        
        /// <summary>
        /// Builds a key-only item without an Adapter and passes it to adapter.TryDelete. Only
        /// IsSucceeded is returned, so the reason for a failure is not passed on.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
        {
            TempPrintStuecklisteItem item = new TempPrintStuecklisteItem(connID, iD, infodruckId, infodruckDatum);
            return adapter.TryDelete(item).IsSucceeded;
        }

        #endregion

        #region Constrained Data Access

        /// <summary>
        /// Empty override of the base hook, so a call with any child entity leaves this item
        /// unchanged.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
    } // end class
} // end namespace
