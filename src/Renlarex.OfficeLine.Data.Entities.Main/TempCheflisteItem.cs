/*
 * Maps one row of the TempChefliste entity onto typed properties over the EntityItem base, which
 * holds the column values under string keys. Each getter calls the base reader for its type, such
 * as GetNullableDecimal or GetInt16, and each setter writes back through the base indexer, so the
 * FieldID constants are the one spelling of every column name for properties, queries and lookups.
 * Nullable columns come in pairs: a nullable property for editing and binding, and a hidden
 * ...Value twin read through the non-nullable getter. Static Create, Fetch and Delete pass all
 * data access to an IEntityAdapter, and every Fetch overload ends in one adapter.Fetch call.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Data;

    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities;
    using Renlarex.OfficeLine.Data.Entities.Main;

    /// <summary>
    /// Serializable so whole items can go through .NET serialization; the class declares no
    /// instance fields of its own, only key constants, so every column value lives in the
    /// EntityItem base and is reached through those keys.
    /// </summary>
    [Serializable]
    public class TempCheflisteItem : EntityItem
    {
        #region Constructors

        /// <summary>
        /// Builds an item with no adapter attached; Create is the variant that also sets Adapter.
        /// </summary>
        public TempCheflisteItem()
            : base()
        {
        }

        /// <summary>
        /// Fills a new item from an existing one through the base Clone; what is taken over, and
        /// how deeply, is decided there, not here.
        /// </summary>
        public TempCheflisteItem(TempCheflisteItem source) : base()
        {
            this.Clone(source);
        }

        #endregion

        #region String Constants

        #region Fields

        #region ID
        /// <summary>
        /// Column keys used as the index into the base item; the same strings are also the clause
        /// names in Fetch and in TempCheflisteSet, so changing one here changes both the property
        /// mapping and the query filter.
        /// </summary>
        public const string IDFieldID = "ID";
        #endregion
        #region ConnID
        public const string ConnIDFieldID = "ConnID";
        #endregion
        #region Mandant
        public const string MandantFieldID = "Mandant";
        #endregion
        #region Typ
        public const string TypFieldID = "Typ";
        #endregion
        #region Bezeichnung
        public const string BezeichnungFieldID = "Bezeichnung";
        #endregion
        #region Wert
        public const string WertFieldID = "Wert";
        #endregion
        #region Vergleichswert
        public const string VergleichswertFieldID = "Vergleichswert";
        #endregion
        #region AenderungProzent
        public const string AenderungProzentFieldID = "AenderungProzent";
        #endregion
        #region Reihenfolge
        public const string ReihenfolgeFieldID = "Reihenfolge";
        #endregion
        #region Ueberschrift
        public const string UeberschriftFieldID = "Ueberschrift";
        #endregion
        #region LeerzeileFolgt
        public const string LeerzeileFolgtFieldID = "LeerzeileFolgt";
        #endregion
        #region SeitenumbruchFolgt
        public const string SeitenumbruchFolgtFieldID = "SeitenumbruchFolgt";
        #endregion
        #region Konto
        public const string KontoFieldID = "Konto";
        #endregion
        #region Matchcode
        public const string MatchcodeFieldID = "Matchcode";
        #endregion
        #region AuspraegungText
        public const string AuspraegungTextFieldID = "AuspraegungText";
        #endregion
        #region Umsatz
        public const string UmsatzFieldID = "Umsatz";
        #endregion
        #region Roherloes
        public const string RoherloesFieldID = "Roherloes";
        #endregion
        #region FaelligerOp
        public const string FaelligerOpFieldID = "FaelligerOp";
        #endregion
        #region OpSaldo
        public const string OpSaldoFieldID = "OpSaldo";
        #endregion
        #region AnteilUmsatz
        public const string AnteilUmsatzFieldID = "AnteilUmsatz";
        #endregion
        #region AnteilRoherloes
        public const string AnteilRoherloesFieldID = "AnteilRoherloes";
        #endregion
        #region Timestamp
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #endregion

        #endregion

        #region Public Properties

        #region ID
        /// <summary>
        /// Key column: the ID Fetch overload filters on it, Delete sets only this value before
        /// calling the adapter, and TempCheflisteSet.FindItem searches the loaded rows by it.
        /// </summary>
        public int ID
        {
            get
            {
                return this.GetInt32(TempCheflisteItem.IDFieldID);
            }
            set
            {
                this[TempCheflisteItem.IDFieldID] = value;
            }
        }
        #endregion

        #region ConnID
        public int ConnID
        {
            get
            {
                return this.GetInt32(TempCheflisteItem.ConnIDFieldID);
            }
            set
            {
                this[TempCheflisteItem.ConnIDFieldID] = value;
            }
        }
        #endregion

        #region Mandant
        /// <summary>
        /// Non-nullable short read through GetInt16; TempCheflisteSet.Fetch(adapter, mandant)
        /// filters a whole set on this same column.
        /// </summary>
        public short Mandant
        {
            get
            {
                return this.GetInt16(TempCheflisteItem.MandantFieldID);
            }
            set
            {
                this[TempCheflisteItem.MandantFieldID] = value;
            }
        }
        #endregion

        #region Typ
        /// <summary>
        /// Plain short with no nullable twin, like Mandant, unlike most columns of this item.
        /// </summary>
        public short Typ
        {
            get
            {
                return this.GetInt16(TempCheflisteItem.TypFieldID);
            }
            set
            {
                this[TempCheflisteItem.TypFieldID] = value;
            }
        }
        #endregion

        #region Bezeichnung
        public string Bezeichnung
        {
            get
            {
                return this.GetNullableString(TempCheflisteItem.BezeichnungFieldID);
            }
            set
            {
                this[TempCheflisteItem.BezeichnungFieldID] = value;
            }
        }
        /// <summary>
        /// Reads the same Bezeichnung column through GetString instead of GetNullableString, for
        /// callers that want a plain string; Browsable(false) keeps this duplicate out of designer
        /// property lists so only the nullable form shows there.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string BezeichnungValue
        {
            get
            {
                return this.GetString(TempCheflisteItem.BezeichnungFieldID);
            }
        }
        #endregion

        #region Wert
        public decimal? Wert
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteItem.WertFieldID);
            }
            set
            {
                this[TempCheflisteItem.WertFieldID] = value;
            }
        }
        /// <summary>
        /// Same Wert column as a plain decimal for arithmetic that cannot take decimal?; what a
        /// null column turns into is left to the base GetDecimal.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal WertValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteItem.WertFieldID);
            }
        }
        #endregion
        
        #region Vergleichswert
        /// <summary>
        /// Wert, Vergleichswert and AenderungProzent are stored side by side; this class computes
        /// none of them from the others, so keeping them consistent is up to whoever writes the
        /// row.
        /// </summary>
        public decimal? Vergleichswert
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteItem.VergleichswertFieldID);
            }
            set
            {
                this[TempCheflisteItem.VergleichswertFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal VergleichswertValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteItem.VergleichswertFieldID);
            }
        }
        #endregion
        
        #region AenderungProzent
        public decimal? AenderungProzent
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteItem.AenderungProzentFieldID);
            }
            set
            {
                this[TempCheflisteItem.AenderungProzentFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal AenderungProzentValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteItem.AenderungProzentFieldID);
            }
        }
        #endregion
        
        #region Reihenfolge
        /// <summary>
        /// Nullable ordering value; nothing in this class or in TempCheflisteSet sorts by it.
        /// </summary>
        public int? Reihenfolge
        {
            get
            {
                return this.GetNullableInt32(TempCheflisteItem.ReihenfolgeFieldID);
            }
            set
            {
                this[TempCheflisteItem.ReihenfolgeFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int ReihenfolgeValue
        {
            get
            {
                return this.GetInt32(TempCheflisteItem.ReihenfolgeFieldID);
            }
        }
        #endregion

        #region Ueberschrift
        /// <summary>
        /// Nullable short, paired below with a GetInt16 twin for callers that need a plain short.
        /// </summary>
        public short? Ueberschrift
        {
            get
            {
                return this.GetNullableInt16(TempCheflisteItem.UeberschriftFieldID);
            }
            set
            {
                this[TempCheflisteItem.UeberschriftFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short UeberschriftValue
        {
            get
            {
                return this.GetInt16(TempCheflisteItem.UeberschriftFieldID);
            }
        }
        #endregion

        #region LeerzeileFolgt
        /// <summary>
        /// Flag stored as a short: the setter writes -1 for true and 0 for false. The getter uses
        /// Convert.ToBoolean, which treats any nonzero short as true, so a stored 1 reads as true
        /// just like -1, and only 0 reads as false.
        /// </summary>
        public bool LeerzeileFolgt
        {
            get
            {
                return Convert.ToBoolean(this.GetInt16(TempCheflisteItem.LeerzeileFolgtFieldID));
            }
            set
            {
                if (value)
                {
                    this[TempCheflisteItem.LeerzeileFolgtFieldID] = (short)-1;
                }
                else
                {
                    this[TempCheflisteItem.LeerzeileFolgtFieldID] = (short)0;
                }
            }
        }
        #endregion
        
        #region SeitenumbruchFolgt
        /// <summary>
        /// Same -1/0 encoding as LeerzeileFolgt; writing true and then reading the raw column with
        /// GetInt16 gives -1, not 1.
        /// </summary>
        public bool SeitenumbruchFolgt
        {
            get
            {
                return Convert.ToBoolean(this.GetInt16(TempCheflisteItem.SeitenumbruchFolgtFieldID));
            }
            set
            {
                if (value)
                {
                    this[TempCheflisteItem.SeitenumbruchFolgtFieldID] = (short)-1;
                }
                else
                {
                    this[TempCheflisteItem.SeitenumbruchFolgtFieldID] = (short)0;
                }
            }
        }
        #endregion

        #region Konto
        /// <summary>
        /// Nullable string column with a hidden KontoValue twin read through GetString.
        /// </summary>
        public string Konto
        {
            get
            {
                return this.GetNullableString(TempCheflisteItem.KontoFieldID);
            }
            set
            {
                this[TempCheflisteItem.KontoFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string KontoValue
        {
            get
            {
                return this.GetString(TempCheflisteItem.KontoFieldID);
            }
        }
        #endregion
        
        #region Matchcode
        /// <summary>
        /// Read through GetNullableString; MatchcodeValue below reads the same column through
        /// GetString.
        /// </summary>
        public string Matchcode
        {
            get
            {
                return this.GetNullableString(TempCheflisteItem.MatchcodeFieldID);
            }
            set
            {
                this[TempCheflisteItem.MatchcodeFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string MatchcodeValue
        {
            get
            {
                return this.GetString(TempCheflisteItem.MatchcodeFieldID);
            }
        }
        #endregion
        
        #region AuspraegungText
        /// <summary>
        /// Stored text only; this item keeps no separate Auspraegung key to go with it.
        /// </summary>
        public string AuspraegungText
        {
            get
            {
                return this.GetNullableString(TempCheflisteItem.AuspraegungTextFieldID);
            }
            set
            {
                this[TempCheflisteItem.AuspraegungTextFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string AuspraegungTextValue
        {
            get
            {
                return this.GetString(TempCheflisteItem.AuspraegungTextFieldID);
            }
        }
        #endregion
        
        #region Umsatz
        /// <summary>
        /// Umsatz and Roherloes are independent stored decimals; no margin or ratio is derived
        /// here.
        /// </summary>
        public decimal? Umsatz
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteItem.UmsatzFieldID);
            }
            set
            {
                this[TempCheflisteItem.UmsatzFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal UmsatzValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteItem.UmsatzFieldID);
            }
        }
        #endregion
        
        #region Roherloes
        public decimal? Roherloes
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteItem.RoherloesFieldID);
            }
            set
            {
                this[TempCheflisteItem.RoherloesFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal RoherloesValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteItem.RoherloesFieldID);
            }
        }
        #endregion
        
        #region FaelligerOp
        /// <summary>
        /// FaelligerOp and OpSaldo are read and written as given; this class checks no relation
        /// between them.
        /// </summary>
        public decimal? FaelligerOp
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteItem.FaelligerOpFieldID);
            }
            set
            {
                this[TempCheflisteItem.FaelligerOpFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal FaelligerOpValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteItem.FaelligerOpFieldID);
            }
        }
        #endregion
        
        #region OpSaldo
        public decimal? OpSaldo
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteItem.OpSaldoFieldID);
            }
            set
            {
                this[TempCheflisteItem.OpSaldoFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal OpSaldoValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteItem.OpSaldoFieldID);
            }
        }
        #endregion
        
        #region AnteilUmsatz
        /// <summary>
        /// AnteilUmsatz and AnteilRoherloes are stored values, not computed from Umsatz or
        /// Roherloes in this class.
        /// </summary>
        public decimal? AnteilUmsatz
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteItem.AnteilUmsatzFieldID);
            }
            set
            {
                this[TempCheflisteItem.AnteilUmsatzFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal AnteilUmsatzValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteItem.AnteilUmsatzFieldID);
            }
        }
        #endregion
        
        #region AnteilRoherloes
        public decimal? AnteilRoherloes
        {
            get
            {
                return this.GetNullableDecimal(TempCheflisteItem.AnteilRoherloesFieldID);
            }
            set
            {
                this[TempCheflisteItem.AnteilRoherloesFieldID] = value;
            }
        }
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal AnteilRoherloesValue
        {
            get
            {
                return this.GetDecimal(TempCheflisteItem.AnteilRoherloesFieldID);
            }
        }
        #endregion
        
        #region Timestamp
        /// <summary>
        /// Timestamp
        /// </summary>

        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp
        {
            // Raw bytes from GetBytes; there is no nullable/Value pair because byte[] is already a
            // reference type.
            get
            {
                return this.GetBytes(TempCheflisteItem.TimestampFieldID);
            }
            set
            {
                this[TempCheflisteItem.TimestampFieldID] = value;
            }
        }
        #endregion

        #endregion

        #region Model Property
        /// <summary>
        /// Tells the base class the concrete item type; TempCheflisteSet returns this same type
        /// from its own EntityType.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(TempCheflisteItem);
            }
        }
        #endregion

        #region Factory Methods

        /// <summary>
        /// Only attaches the adapter; no row is read, so every column is whatever a fresh base item
        /// holds until set or loaded.
        /// </summary>
        public static TempCheflisteItem Create(IEntityAdapter adapter)
        {
            return new TempCheflisteItem()
            {
                Adapter = adapter,
            };
        }

        /// <summary>
        /// Shorthand for the three-argument overload with uncommittedSnapshot set to false.
        /// </summary>
        public static TempCheflisteItem Fetch(IEntityAdapter adapter, int iD)
        {
            return Fetch(adapter, iD, false);
        }

        public static TempCheflisteItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
			// The snapshot flag rides on the same QueryParameterList as the clause, so the adapter
			// sees both in one object.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

            // ID is the only clause, so a call with iD 42 sends one filter ID = 42; what comes
            // back when no row matches is up to the adapter.
            parameters.AddClauseParameter(TempCheflisteItem.IDFieldID, iD);

            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Every Fetch overload ends here; a caller with its own QueryParameterList can filter on
        /// any FieldID key, not just ID.
        /// </summary>
        public static TempCheflisteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<TempCheflisteItem>(parameters);
        }

        /// <summary>
        /// Deletes by key without loading the row first: a blank item carries only the ID to
        /// TryDelete, and the caller gets only IsSucceeded, so any other detail in the result is
        /// dropped.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int iD)
        {
            // This item has no Adapter of its own; the adapter argument is the one that performs
            // the delete.
            TempCheflisteItem tempChefliste = new TempCheflisteItem();

            tempChefliste.ID = iD;

            return adapter.TryDelete(tempChefliste).IsSucceeded;
        }

        #endregion

        /// <summary>
        /// Empty override of the base hook, so a call with any child entity leaves this item
        /// unchanged.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        { }

    }
}
