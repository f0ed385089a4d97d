using System;
using System.Data;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// Record of material supplied to an outside manufacturer, keyed by BeistellId and Mandant;
	/// every value lives in the base field store under the FieldID names below, so a renamed
	/// constant breaks both reads and writes.
	/// </summary>
	[Serializable]
	public class PpsFfMatBeigestelltItem : EntityItem
    {
		#region Class Constructors
		/// <summary>
		/// Default class constructor
		/// </summary>
		public PpsFfMatBeigestelltItem() :
			base()
		{
		}

		/// <summary>
		/// Construct with identification field values
		/// </summary>
		public PpsFfMatBeigestelltItem(int beistellId, short mandant)
		{
			// Store field identity values
			this.BeistellId = beistellId;
			// Both key fields are set here, so an item built this way already carries the full key
			// that Fetch, Delete and FindItem match on.
			this.Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor
		/// </summary>
		/// <param name="source">Source object to copy from</param>
		public PpsFfMatBeigestelltItem(PpsFfMatBeigestelltItem source) 
        {
            // Clone copies every field of the source, the key included, before the id is reset
            // below.
            base.Clone(source);

            // Resetting BeistellId keeps the copy from sharing the source's key, so saving it
            // cannot target the source row; Mandant is kept, so the copy stays with the same
            // client.
            this.BeistellId = 0;
        }
		#endregion

        #region Public Field ID Constants
		/// <summary>
		/// BeistellId (INT4)
		/// </summary>
		public const string BeistellIdFieldID = "BeistellId";

		/// <summary>
		/// Mandant (INT2)
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Artikelnummer (varchar(50))
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>
		/// AuspraegungID (INT4)
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>
		/// VorID (INT4)
		/// </summary>
		public const string VorIDFieldID = "VorID";

		/// <summary>
		/// VorPosID (INT4)
		/// </summary>
		public const string VorPosIDFieldID = "VorPosID";

		/// <summary>
		/// BelID (INT4)
		/// </summary>
		public const string BelIDFieldID = "BelID";

		/// <summary>
		/// BelPosID (INT4)
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		/// <summary>
		/// BelIdFa (INT4)
		/// </summary>
		public const string BelIdFaFieldID = "BelIdFa";

		/// <summary>
		/// BelPosIDFa (INT4)
		/// </summary>
		public const string BelPosIDFaFieldID = "BelPosIDFa";

		/// <summary>
		/// Menge (MONEY)
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// MengeGebucht (MONEY)
		/// </summary>
		public const string MengeGebuchtFieldID = "MengeGebucht";

		/// <summary>
		/// Materialteileart (varchar(50))
		/// </summary>
		public const string MaterialteileartFieldID = "Materialteileart";

		/// <summary>
		/// IstGeaendert (INT2)
		/// </summary>
		public const string IstGeaendertFieldID = "IstGeaendert";

		/// <summary>
		/// IstManuell (INT2)
		/// </summary>
		public const string IstManuellFieldID = "IstManuell";

		/// <summary>
		/// Fremdfertiger (INT1)
		/// </summary>
		public const string FremdfertigerFieldID = "Fremdfertiger";

		/// <summary>
		/// Lagermengeneinheit (MONEY)
		/// </summary>
		public const string LagermengeneinheitFieldID = "Lagermengeneinheit";

		/// <summary>
		/// Bedarfstermin (DATETIME)
		/// </summary>
		public const string BedarfsterminFieldID = "Bedarfstermin";

		/// <summary>
		/// Bedarfswoche (INT4)
		/// </summary>
		public const string BedarfswocheFieldID = "Bedarfswoche";

		/// <summary>
		/// IstErledigt (INT2)
		/// </summary>
		public const string IstErledigtFieldID = "IstErledigt";

		/// <summary>
		/// MengeBuchen (MONEY)
		/// </summary>
		public const string MengeBuchenFieldID = "MengeBuchen";

		/// <summary>
		/// RetourId (INT4)
		/// </summary>
		public const string RetourIdFieldID = "RetourId";

		/// <summary>
		/// Timestamp (TIMESTAMP)
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Public Properties

		/// <summary>
		/// BeistellId (INT4) [Get, Set]
		/// </summary>
		public int BeistellId
		{
			// Non-nullable key read; it uses GetInt32 rather than the nullable getter because a
			// stored record always has a key.
			get { return base.GetInt32(PpsFfMatBeigestelltItem.BeistellIdFieldID); }
			set { base[PpsFfMatBeigestelltItem.BeistellIdFieldID] = value; }
		}

		/// <summary>
		/// Mandant (INT2) [Get, Set]
		/// </summary>
		public short Mandant
		{
			get { return base.GetInt16(PpsFfMatBeigestelltItem.MandantFieldID); }
			set { base[PpsFfMatBeigestelltItem.MandantFieldID] = value; }
		}

		/// <summary>
		/// Artikelnummer (varchar(50)) [Get, Set]
		/// </summary>
		public string Artikelnummer
		{
			// Nullable getter: an unset or null column comes back as null here, while
			// ArtikelnummerValue reads the same field through GetString.
			get { return base.GetNullableString(PpsFfMatBeigestelltItem.ArtikelnummerFieldID); }
			set { base[PpsFfMatBeigestelltItem.ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// Artikelnummer (varchar(50)) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public string ArtikelnummerValue
		{
			// Value-style getter for code that wants a plain string; it is kept out of data
			// binding so grids show only the nullable property.
			get { return base.GetString(PpsFfMatBeigestelltItem.ArtikelnummerFieldID); }
		}

		/// <summary>
		/// AuspraegungID (INT4) [Get, Set]
		/// </summary>
		public int? AuspraegungID
		{
			// The nullable and Value getters read the same field; use this one where a missing
			// entry must stay apart from a stored number.
			get { return base.GetNullableInt32(PpsFfMatBeigestelltItem.AuspraegungIDFieldID); }
			set { base[PpsFfMatBeigestelltItem.AuspraegungIDFieldID] = value; }
		}

		/// <summary>
		/// AuspraegungID (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int AuspraegungIDValue
		{
			// Plain int read of a nullable column; callers that must tell a missing entry from a
			// real id should use AuspraegungID.
			get { return base.GetInt32(PpsFfMatBeigestelltItem.AuspraegungIDFieldID); }
		}

		/// <summary>
		/// VorID (INT4) [Get, Set]
		/// </summary>
		public int? VorID
		{
			get { return base.GetNullableInt32(PpsFfMatBeigestelltItem.VorIDFieldID); }
			set { base[PpsFfMatBeigestelltItem.VorIDFieldID] = value; }
		}

		/// <summary>
		/// VorID (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int VorIDValue
		{
			get { return base.GetInt32(PpsFfMatBeigestelltItem.VorIDFieldID); }
		}

		/// <summary>
		/// VorPosID (INT4) [Get, Set]
		/// </summary>
		public int? VorPosID
		{
			get { return base.GetNullableInt32(PpsFfMatBeigestelltItem.VorPosIDFieldID); }
			set { base[PpsFfMatBeigestelltItem.VorPosIDFieldID] = value; }
		}

		/// <summary>
		/// VorPosID (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int VorPosIDValue
		{
			get { return base.GetInt32(PpsFfMatBeigestelltItem.VorPosIDFieldID); }
		}

		/// <summary>
		/// BelID (INT4) [Get, Set]
		/// </summary>
		public int? BelID
		{
			get { return base.GetNullableInt32(PpsFfMatBeigestelltItem.BelIDFieldID); }
			set { base[PpsFfMatBeigestelltItem.BelIDFieldID] = value; }
		}

		/// <summary>
		/// BelID (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int BelIDValue
		{
			get { return base.GetInt32(PpsFfMatBeigestelltItem.BelIDFieldID); }
		}

		/// <summary>
		/// BelPosID (INT4) [Get, Set]
		/// </summary>
		public int? BelPosID
		{
			get { return base.GetNullableInt32(PpsFfMatBeigestelltItem.BelPosIDFieldID); }
			set { base[PpsFfMatBeigestelltItem.BelPosIDFieldID] = value; }
		}

		/// <summary>
		/// BelPosID (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int BelPosIDValue
		{
			get { return base.GetInt32(PpsFfMatBeigestelltItem.BelPosIDFieldID); }
		}

		/// <summary>
		/// BelIdFa (INT4) [Get, Set]
		/// </summary>
		public int? BelIdFa
		{
			get { return base.GetNullableInt32(PpsFfMatBeigestelltItem.BelIdFaFieldID); }
			set { base[PpsFfMatBeigestelltItem.BelIdFaFieldID] = value; }
		}

		/// <summary>
		/// BelIdFa (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int BelIdFaValue
		{
			get { return base.GetInt32(PpsFfMatBeigestelltItem.BelIdFaFieldID); }
		}

		/// <summary>
		/// BelPosIDFa (INT4) [Get, Set]
		/// </summary>
		public int? BelPosIDFa
		{
			get { return base.GetNullableInt32(PpsFfMatBeigestelltItem.BelPosIDFaFieldID); }
			set { base[PpsFfMatBeigestelltItem.BelPosIDFaFieldID] = value; }
		}

		/// <summary>
		/// BelPosIDFa (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int BelPosIDFaValue
		{
			get { return base.GetInt32(PpsFfMatBeigestelltItem.BelPosIDFaFieldID); }
		}

		/// <summary>
		/// Menge (MONEY) [Get, Set]
		/// </summary>
		public decimal? Menge
		{
			// Quantity fields are MONEY in the database and map to decimal, so no precision is
			// lost through float conversion.
			get { return base.GetNullableDecimal(PpsFfMatBeigestelltItem.MengeFieldID); }
			set { base[PpsFfMatBeigestelltItem.MengeFieldID] = value; }
		}

		/// <summary>
		/// Menge (MONEY) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public decimal MengeValue
		{
			get { return base.GetDecimal(PpsFfMatBeigestelltItem.MengeFieldID); }
		}

		/// <summary>
		/// MengeGebucht (MONEY) [Get, Set]
		/// </summary>
		public decimal? MengeGebucht
		{
			get { return base.GetNullableDecimal(PpsFfMatBeigestelltItem.MengeGebuchtFieldID); }
			set { base[PpsFfMatBeigestelltItem.MengeGebuchtFieldID] = value; }
		}

		/// <summary>
		/// MengeGebucht (MONEY) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public decimal MengeGebuchtValue
		{
			get { return base.GetDecimal(PpsFfMatBeigestelltItem.MengeGebuchtFieldID); }
		}

		/// <summary>
		/// Materialteileart (varchar(50)) [Get, Set]
		/// </summary>
		public string Materialteileart
		{
			get { return base.GetNullableString(PpsFfMatBeigestelltItem.MaterialteileartFieldID); }
			set { base[PpsFfMatBeigestelltItem.MaterialteileartFieldID] = value; }
		}

		/// <summary>
		/// Materialteileart (varchar(50)) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public string MaterialteileartValue
		{
			get { return base.GetString(PpsFfMatBeigestelltItem.MaterialteileartFieldID); }
		}

		/// <summary>
		/// IstGeaendert (INT2) [Get, Set]
		/// </summary>
        /// <remarks>Implicit BOOLEAN property; stored as an INT16 type in database</remarks>
		public bool IstGeaendert
		{
            // Any nonzero stored value reads as true, so rows written elsewhere with 1 and rows
            // written here with -1 both count as set.
            get { return System.Convert.ToBoolean(base.GetInt16(PpsFfMatBeigestelltItem.IstGeaendertFieldID)); }
            set
            {
                // True is stored as -1 and false as 0. Example: setting true writes (short)-1, and
                // reading it back gives Convert.ToBoolean(-1) = true.
                if (value) base[PpsFfMatBeigestelltItem.IstGeaendertFieldID] = (short)-1;
                else base[PpsFfMatBeigestelltItem.IstGeaendertFieldID] = (short)0;
            }
		}

		/// <summary>
		/// IstManuell (INT2) [Get, Set]
		/// </summary>
        /// <remarks>Implicit BOOLEAN property; stored as an INT16 type in database</remarks>
		public bool IstManuell
		{
            // Same INT2 flag rule as IstGeaendert: nonzero reads true; the setter writes only -1
            // or 0.
            get { return System.Convert.ToBoolean(base.GetInt16(PpsFfMatBeigestelltItem.IstManuellFieldID)); }
            set
            {
                // Writes -1 for true so the stored form matches the other flags of this record.
                if (value) base[PpsFfMatBeigestelltItem.IstManuellFieldID] = (short)-1;
                else base[PpsFfMatBeigestelltItem.IstManuellFieldID] = (short)0;
            }
		}

		/// <summary>
		/// Fremdfertiger (INT1) [Get, Set]
		/// </summary>
		public string Fremdfertiger
		{
			// The column is listed as INT1, but it is exposed and written as a string; the base
			// store does the conversion between the two.
			get { return base.GetNullableString(PpsFfMatBeigestelltItem.FremdfertigerFieldID); }
			set { base[PpsFfMatBeigestelltItem.FremdfertigerFieldID] = value; }
		}

		/// <summary>
		/// Fremdfertiger (INT1) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public string FremdfertigerValue
		{
			get { return base.GetString(PpsFfMatBeigestelltItem.FremdfertigerFieldID); }
		}

		/// <summary>
		/// Lagermengeneinheit (MONEY) [Get, Set]
		/// </summary>
		public string Lagermengeneinheit
		{
			// The column is listed as MONEY, but it is read and set as a string here; keep both in
			// step if the type changes.
			get { return base.GetNullableString(PpsFfMatBeigestelltItem.LagermengeneinheitFieldID); }
			set { base[PpsFfMatBeigestelltItem.LagermengeneinheitFieldID] = value; }
		}

		/// <summary>
		/// Lagermengeneinheit (MONEY) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public string LagermengeneinheitValue
		{
			get { return base.GetString(PpsFfMatBeigestelltItem.LagermengeneinheitFieldID); }
		}

		/// <summary>
		/// Bedarfstermin (DATETIME) [Get, Set]
		/// </summary>
		public DateTime? Bedarfstermin
		{
			// Null means no due date is recorded; BedarfsterminValue reads the same field as a
			// plain DateTime.
			get { return base.GetNullableDateTime(PpsFfMatBeigestelltItem.BedarfsterminFieldID); }
			set { base[PpsFfMatBeigestelltItem.BedarfsterminFieldID] = value; }
		}

		/// <summary>
		/// Bedarfstermin (DATETIME) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public DateTime BedarfsterminValue
		{
			get { return base.GetDateTime(PpsFfMatBeigestelltItem.BedarfsterminFieldID); }
		}

		/// <summary>
		/// Bedarfswoche (INT4) [Get, Set]
		/// </summary>
		public int? Bedarfswoche
		{
			get { return base.GetNullableInt32(PpsFfMatBeigestelltItem.BedarfswocheFieldID); }
			set { base[PpsFfMatBeigestelltItem.BedarfswocheFieldID] = value; }
		}

		/// <summary>
		/// Bedarfswoche (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int BedarfswocheValue
		{
			get { return base.GetInt32(PpsFfMatBeigestelltItem.BedarfswocheFieldID); }
		}

		/// <summary>
		/// IstErledigt (INT2) [Get, Set]
		/// </summary>
        /// <remarks>Implicit BOOLEAN property; stored as an INT16 type in database</remarks>
		public bool IstErledigt
		{
            // Same INT2 flag rule as the other flags: nonzero reads true, the setter writes -1 or
            // 0.
            get { return System.Convert.ToBoolean(base.GetInt16(PpsFfMatBeigestelltItem.IstErledigtFieldID)); }
            set
            {
                if (value) base[PpsFfMatBeigestelltItem.IstErledigtFieldID] = (short)-1;
                else base[PpsFfMatBeigestelltItem.IstErledigtFieldID] = (short)0;
            }
		}

		/// <summary>
		/// MengeBuchen (MONEY) [Get, Set]
		/// </summary>
		public decimal? MengeBuchen
		{
			get { return base.GetNullableDecimal(PpsFfMatBeigestelltItem.MengeBuchenFieldID); }
			set { base[PpsFfMatBeigestelltItem.MengeBuchenFieldID] = value; }
		}

		/// <summary>
		/// MengeBuchen (MONEY) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public decimal MengeBuchenValue
		{
			get { return base.GetDecimal(PpsFfMatBeigestelltItem.MengeBuchenFieldID); }
		}

		/// <summary>
		/// RetourId (INT4) [Get, Set]
		/// </summary>
		public int? RetourId
		{
			get { return base.GetNullableInt32(PpsFfMatBeigestelltItem.RetourIdFieldID); }
			set { base[PpsFfMatBeigestelltItem.RetourIdFieldID] = value; }
		}

		/// <summary>
		/// RetourId (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int RetourIdValue
		{
			get { return base.GetInt32(PpsFfMatBeigestelltItem.RetourIdFieldID); }
		}

		/// <summary>
		/// Timestamp (TIMESTAMP) [Get, Set]
		/// </summary>
		/// <exclude/>
		[HiddenForDataBinding, Browsable(false)]
		public byte[] Timestamp
		{
			// Row version column, read and written as raw bytes and hidden from binding; keep the
			// fetched value on the item so concurrency checks on update or delete compare against
			// it.
			get { return base.GetBytes(PpsFfMatBeigestelltItem.TimestampFieldID); }
			set { base[PpsFfMatBeigestelltItem.TimestampFieldID] = value; }
		}

        #endregion

        #region EntityItem Implementation
        /// <summary>
        /// Return the CLR type of this entity
        /// </summary>
        /// <value>An EntityItemDescriptor for this object instance</value>
        public override Type EntityType
        {
            // Reports the concrete item type for the base class, so the adapter maps this record
            // and not the base type.
            get { return typeof(PpsFfMatBeigestelltItem); } 
        }
        #endregion

        #region Public Static Create Methods

		/// <summary>
		/// Create a new Item instance against the specified adapter
		/// </summary>
		public static PpsFfMatBeigestelltItem Create(IEntityAdapter adapter, int beistellId, short mandant)
		{
			// Only builds the object and attaches the adapter; nothing is written until the
			// adapter saves it.
			PpsFfMatBeigestelltItem item = new PpsFfMatBeigestelltItem(beistellId, mandant);
			item.Adapter = adapter;
			return item;
		}

		#endregion

		#region Public Static Fetch Methods

		/// <summary>
		/// Fetch an instance of this entity
		/// </summary>
		/// <returns>Returns a populated instance of PpsFfMatBeigestelltItem</returns>
		/// <exclude/>
		public static PpsFfMatBeigestelltItem Fetch(IEntityAdapter adapter, int beistellId, short mandant)
		{
			// Defaults uncommittedSnapshot to false.
			return Fetch(adapter, beistellId, mandant, false);
		}

		/// <summary>
		/// Fetch an instance of this entity
		/// </summary>
		/// <returns>Returns a populated instance of PpsFfMatBeigestelltItem</returns>
		/// <exclude/>
		public static PpsFfMatBeigestelltItem Fetch(IEntityAdapter adapter, int beistellId, short mandant, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList();
			// When true, the read may return data from transactions that have not been committed
			// yet.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key columns are added, so at most one row can match.
			parameters.AddClauseParameter(PpsFfMatBeigestelltItem.BeistellIdFieldID, beistellId);
			parameters.AddClauseParameter(PpsFfMatBeigestelltItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch an instance of this entity using a QueryParameterList
		/// </summary>
		/// <returns>Returns a populated instance of PpsFfMatBeigestelltItem</returns>
		/// <exclude/>
		public static PpsFfMatBeigestelltItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns whatever the adapter yields for these clauses, so a missing key is handled
			// as the adapter handles it.
			return adapter.Fetch<PpsFfMatBeigestelltItem>(parameters);
		}

		#endregion

		#region Public Static Delete Methods

		/// <summary>
		/// Delete an instance of this entity
		/// </summary>
		/// <returns>Returns true on success, false if concurrency failure or unsatisfied constraints exist</returns>
		public static bool Delete(IEntityAdapter adapter, int beistellId, short mandant)
		{
			// A new item carrying only the key is enough for delete; no fetch happens first.
			PpsFfMatBeigestelltItem item = new PpsFfMatBeigestelltItem(beistellId, mandant);
			// Returns false instead of throwing on a concurrency failure or unmet constraint, so
			// callers must check the result.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region Private Methods
		/// <summary>
		/// Called in result to an event that requires constrained property data be updated
		/// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
		#endregion
    }
}
