using System;
using System.Data;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// Material needed for a subcontracted order, keyed by BelPosIDFa, Mandant and VorPosID
	/// together.
	/// </summary>
	[Serializable]
	public class PpsFfMaterialItem : EntityItem
    {
		#region Class Constructors
		/// <summary>
		/// Default class constructor
		/// </summary>
		public PpsFfMaterialItem() :
			base()
		{
		}

		/// <summary>
		/// Construct with identification field values
		/// </summary>
		public PpsFfMaterialItem(int belPosIDFa, short mandant, int vorPosID)
		{
			// Store field identity values
			this.BelPosIDFa = belPosIDFa;
			// All three key fields are set, matching the clauses used in Fetch and Delete.
			this.Mandant = mandant;
			// VorPosID is part of the key here, so it is a non-nullable int, unlike the nullable
			// VorPosID on PpsFfMatBeigestelltItem.
			this.VorPosID = vorPosID;
		}

		/// <summary>
		/// Copy constructor
		/// </summary>
		/// <param name="source">Source object to copy from</param>
		public PpsFfMaterialItem(PpsFfMaterialItem source) 
        {
            // Unlike the supplied-material copy, no key field is reset here, so the copy carries
            // the same key as its source and saving it as a new row will clash with the source.
            base.Clone(source);
        }
		#endregion

        #region Public Field ID Constants
		/// <summary>
		/// BelPosIDFa (INT4)
		/// </summary>
		public const string BelPosIDFaFieldID = "BelPosIDFa";

		/// <summary>
		/// Mandant (INT2)
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// BelIdFa (INT4)
		/// </summary>
		public const string BelIdFaFieldID = "BelIdFa";

		/// <summary>
		/// Artikelnummer (varchar(50))
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>
		/// AuspraegungID (INT4)
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>
		/// Materialteileart (varchar(50))
		/// </summary>
		public const string MaterialteileartFieldID = "Materialteileart";

		/// <summary>
		/// Liefertermin (DATETIME)
		/// </summary>
		public const string LieferterminFieldID = "Liefertermin";

		/// <summary>
		/// VorID (INT4)
		/// </summary>
		public const string VorIDFieldID = "VorID";

		/// <summary>
		/// VorPosID (INT4)
		/// </summary>
		public const string VorPosIDFieldID = "VorPosID";

		/// <summary>
		/// MengeBasis (MONEY)
		/// </summary>
		public const string MengeBasisFieldID = "MengeBasis";

		/// <summary>
		/// MengeBedarf (MONEY)
		/// </summary>
		public const string MengeBedarfFieldID = "MengeBedarf";

		/// <summary>
		/// MengeBedarfGesamt (MONEY)
		/// </summary>
		public const string MengeBedarfGesamtFieldID = "MengeBedarfGesamt";

		/// <summary>
		/// MengeGebucht (MONEY)
		/// </summary>
		public const string MengeGebuchtFieldID = "MengeGebucht";

		/// <summary>
		/// LagerJobID (INT4)
		/// </summary>
		public const string LagerJobIDFieldID = "LagerJobID";

		/// <summary>
		/// LagerBuchID (INT4)
		/// </summary>
		public const string LagerBuchIDFieldID = "LagerBuchID";

		/// <summary>
		/// Projekt (varchar(50))
		/// </summary>
		public const string ProjektFieldID = "Projekt";

		/// <summary>
		/// IstErledigt (INT2)
		/// </summary>
		public const string IstErledigtFieldID = "IstErledigt";

		/// <summary>
		/// Nachweispflicht (INT1)
		/// </summary>
		public const string NachweispflichtFieldID = "Nachweispflicht";

		/// <summary>
		/// Chargenpflicht (INT1)
		/// </summary>
		public const string ChargenpflichtFieldID = "Chargenpflicht";

		/// <summary>
		/// Timestamp (TIMESTAMP)
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Public Properties

		/// <summary>
		/// BelPosIDFa (INT4) [Get, Set]
		/// </summary>
		public int BelPosIDFa
		{
			// Key field read without a nullable form; a stored row always has it.
			get { return base.GetInt32(PpsFfMaterialItem.BelPosIDFaFieldID); }
			set { base[PpsFfMaterialItem.BelPosIDFaFieldID] = value; }
		}

		/// <summary>
		/// Mandant (INT2) [Get, Set]
		/// </summary>
		public short Mandant
		{
			get { return base.GetInt16(PpsFfMaterialItem.MandantFieldID); }
			set { base[PpsFfMaterialItem.MandantFieldID] = value; }
		}

		/// <summary>
		/// BelIdFa (INT4) [Get, Set]
		/// </summary>
		public int? BelIdFa
		{
			get { return base.GetNullableInt32(PpsFfMaterialItem.BelIdFaFieldID); }
			set { base[PpsFfMaterialItem.BelIdFaFieldID] = value; }
		}

		/// <summary>
		/// BelIdFa (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int BelIdFaValue
		{
			get { return base.GetInt32(PpsFfMaterialItem.BelIdFaFieldID); }
		}

		/// <summary>
		/// Artikelnummer (varchar(50)) [Get, Set]
		/// </summary>
		public string Artikelnummer
		{
			get { return base.GetNullableString(PpsFfMaterialItem.ArtikelnummerFieldID); }
			set { base[PpsFfMaterialItem.ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// Artikelnummer (varchar(50)) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return base.GetString(PpsFfMaterialItem.ArtikelnummerFieldID); }
		}

		/// <summary>
		/// AuspraegungID (INT4) [Get, Set]
		/// </summary>
		public int? AuspraegungID
		{
			get { return base.GetNullableInt32(PpsFfMaterialItem.AuspraegungIDFieldID); }
			set { base[PpsFfMaterialItem.AuspraegungIDFieldID] = value; }
		}

		/// <summary>
		/// AuspraegungID (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int AuspraegungIDValue
		{
			get { return base.GetInt32(PpsFfMaterialItem.AuspraegungIDFieldID); }
		}

		/// <summary>
		/// Materialteileart (varchar(50)) [Get, Set]
		/// </summary>
		public string Materialteileart
		{
			get { return base.GetNullableString(PpsFfMaterialItem.MaterialteileartFieldID); }
			set { base[PpsFfMaterialItem.MaterialteileartFieldID] = value; }
		}

		/// <summary>
		/// Materialteileart (varchar(50)) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public string MaterialteileartValue
		{
			get { return base.GetString(PpsFfMaterialItem.MaterialteileartFieldID); }
		}

		/// <summary>
		/// Liefertermin (DATETIME) [Get, Set]
		/// </summary>
		public DateTime? Liefertermin
		{
			get { return base.GetNullableDateTime(PpsFfMaterialItem.LieferterminFieldID); }
			set { base[PpsFfMaterialItem.LieferterminFieldID] = value; }
		}

		/// <summary>
		/// Liefertermin (DATETIME) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public DateTime LieferterminValue
		{
			get { return base.GetDateTime(PpsFfMaterialItem.LieferterminFieldID); }
		}

		/// <summary>
		/// VorID (INT4) [Get, Set]
		/// </summary>
		public int? VorID
		{
			get { return base.GetNullableInt32(PpsFfMaterialItem.VorIDFieldID); }
			set { base[PpsFfMaterialItem.VorIDFieldID] = value; }
		}

		/// <summary>
		/// VorID (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int VorIDValue
		{
			get { return base.GetInt32(PpsFfMaterialItem.VorIDFieldID); }
		}

		/// <summary>
		/// VorPosID (INT4) [Get, Set]
		/// </summary>
		public int VorPosID
		{
			// Key field, so it has no nullable getter and no Value twin.
			get { return base.GetInt32(PpsFfMaterialItem.VorPosIDFieldID); }
			set { base[PpsFfMaterialItem.VorPosIDFieldID] = value; }
		}

		/// <summary>
		/// MengeBasis (MONEY) [Get, Set]
		/// </summary>
		public decimal? MengeBasis
		{
			// Null means the quantity was never set; MengeBasisValue reads the same field as a
			// plain decimal.
			get { return base.GetNullableDecimal(PpsFfMaterialItem.MengeBasisFieldID); }
			set { base[PpsFfMaterialItem.MengeBasisFieldID] = value; }
		}

		/// <summary>
		/// MengeBasis (MONEY) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public decimal MengeBasisValue
		{
			get { return base.GetDecimal(PpsFfMaterialItem.MengeBasisFieldID); }
		}

		/// <summary>
		/// MengeBedarf (MONEY) [Get, Set]
		/// </summary>
		public decimal? MengeBedarf
		{
			get { return base.GetNullableDecimal(PpsFfMaterialItem.MengeBedarfFieldID); }
			set { base[PpsFfMaterialItem.MengeBedarfFieldID] = value; }
		}

		/// <summary>
		/// MengeBedarf (MONEY) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public decimal MengeBedarfValue
		{
			get { return base.GetDecimal(PpsFfMaterialItem.MengeBedarfFieldID); }
		}

		/// <summary>
		/// MengeBedarfGesamt (MONEY) [Get, Set]
		/// </summary>
		public decimal? MengeBedarfGesamt
		{
			get { return base.GetNullableDecimal(PpsFfMaterialItem.MengeBedarfGesamtFieldID); }
			set { base[PpsFfMaterialItem.MengeBedarfGesamtFieldID] = value; }
		}

		/// <summary>
		/// MengeBedarfGesamt (MONEY) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public decimal MengeBedarfGesamtValue
		{
			get { return base.GetDecimal(PpsFfMaterialItem.MengeBedarfGesamtFieldID); }
		}

		/// <summary>
		/// MengeGebucht (MONEY) [Get, Set]
		/// </summary>
		public decimal? MengeGebucht
		{
			get { return base.GetNullableDecimal(PpsFfMaterialItem.MengeGebuchtFieldID); }
			set { base[PpsFfMaterialItem.MengeGebuchtFieldID] = value; }
		}

		/// <summary>
		/// MengeGebucht (MONEY) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public decimal MengeGebuchtValue
		{
			get { return base.GetDecimal(PpsFfMaterialItem.MengeGebuchtFieldID); }
		}

		/// <summary>
		/// LagerJobID (INT4) [Get, Set]
		/// </summary>
		public int? LagerJobID
		{
			get { return base.GetNullableInt32(PpsFfMaterialItem.LagerJobIDFieldID); }
			set { base[PpsFfMaterialItem.LagerJobIDFieldID] = value; }
		}

		/// <summary>
		/// LagerJobID (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int LagerJobIDValue
		{
			get { return base.GetInt32(PpsFfMaterialItem.LagerJobIDFieldID); }
		}

		/// <summary>
		/// LagerBuchID (INT4) [Get, Set]
		/// </summary>
		public int? LagerBuchID
		{
			get { return base.GetNullableInt32(PpsFfMaterialItem.LagerBuchIDFieldID); }
			set { base[PpsFfMaterialItem.LagerBuchIDFieldID] = value; }
		}

		/// <summary>
		/// LagerBuchID (INT4) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public int LagerBuchIDValue
		{
			get { return base.GetInt32(PpsFfMaterialItem.LagerBuchIDFieldID); }
		}

		/// <summary>
		/// Projekt (varchar(50)) [Get, Set]
		/// </summary>
		public string Projekt
		{
			get { return base.GetNullableString(PpsFfMaterialItem.ProjektFieldID); }
			set { base[PpsFfMaterialItem.ProjektFieldID] = value; }
		}

		/// <summary>
		/// Projekt (varchar(50)) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public string ProjektValue
		{
			get { return base.GetString(PpsFfMaterialItem.ProjektFieldID); }
		}

		/// <summary>
		/// IstErledigt (INT2) [Get, Set]
		/// </summary>
        /// <remarks>Implicit BOOLEAN property; stored as an INT16 type in database</remarks>
		public bool IstErledigt
		{
            // Nonzero reads true; the setter writes -1 or 0.
            get { return System.Convert.ToBoolean(base.GetInt16(PpsFfMaterialItem.IstErledigtFieldID)); }
            set
            {
                // True is stored as -1 and false as 0, the same convention as the other flag
                // fields.
                if (value) base[PpsFfMaterialItem.IstErledigtFieldID] = (short)-1;
                else base[PpsFfMaterialItem.IstErledigtFieldID] = (short)0;
            }
		}

		/// <summary>
		/// Nachweispflicht (INT1) [Get, Set]
		/// </summary>
		public short? Nachweispflicht
		{
			// These INT1 columns are exposed as nullable short rather than bool, so any stored
			// number is kept as it is and null stays apart from zero.
			get { return base.GetNullableInt16(PpsFfMaterialItem.NachweispflichtFieldID); }
			set { base[PpsFfMaterialItem.NachweispflichtFieldID] = value; }
		}

		/// <summary>
		/// Nachweispflicht (INT1) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public short NachweispflichtValue
		{
			get { return base.GetInt16(PpsFfMaterialItem.NachweispflichtFieldID); }
		}

		/// <summary>
		/// Chargenpflicht (INT1) [Get, Set]
		/// </summary>
		public short? Chargenpflicht
		{
			get { return base.GetNullableInt16(PpsFfMaterialItem.ChargenpflichtFieldID); }
			set { base[PpsFfMaterialItem.ChargenpflichtFieldID] = value; }
		}

		/// <summary>
		/// Chargenpflicht (INT1) [Get]
		/// (Hidden from data binding)
		/// </summary>
		[HiddenForDataBinding, Browsable(false)]
		public short ChargenpflichtValue
		{
			get { return base.GetInt16(PpsFfMaterialItem.ChargenpflichtFieldID); }
		}

		/// <summary>
		/// Timestamp (TIMESTAMP) [Get, Set]
		/// </summary>
		/// <exclude/>
		[HiddenForDataBinding, Browsable(false)]
		public byte[] Timestamp
		{
			// Row version bytes taken from the fetched row; keep them on the item for the
			// adapter's concurrency checks.
			get { return base.GetBytes(PpsFfMaterialItem.TimestampFieldID); }
			set { base[PpsFfMaterialItem.TimestampFieldID] = value; }
		}

        #endregion

        #region EntityItem Implementation
        /// <summary>
        /// Return the CLR type of this entity
        /// </summary>
        /// <value>An EntityItemDescriptor for this object instance</value>
        public override Type EntityType
        {
            get { return typeof(PpsFfMaterialItem); } 
        }
        #endregion

        #region Public Static Create Methods

		/// <summary>
		/// Create a new Item instance against the specified adapter
		/// </summary>
		public static PpsFfMaterialItem Create(IEntityAdapter adapter, int belPosIDFa, short mandant, int vorPosID)
		{
			// Sets the three key fields and the adapter; nothing is written yet.
			PpsFfMaterialItem item = new PpsFfMaterialItem(belPosIDFa, mandant, vorPosID);
			item.Adapter = adapter;
			return item;
		}

		#endregion

		#region Public Static Fetch Methods

		/// <summary>
		/// Fetch an instance of this entity
		/// </summary>
		/// <returns>Returns a populated instance of PpsFfMaterialItem</returns>
		/// <exclude/>
		public static PpsFfMaterialItem Fetch(IEntityAdapter adapter, int belPosIDFa, short mandant, int vorPosID)
		{
			// Defaults uncommittedSnapshot to false.
			return Fetch(adapter, belPosIDFa, mandant, vorPosID, false);
		}

		/// <summary>
		/// Fetch an instance of this entity
		/// </summary>
		/// <returns>Returns a populated instance of PpsFfMaterialItem</returns>
		/// <exclude/>
		public static PpsFfMaterialItem Fetch(IEntityAdapter adapter, int belPosIDFa, short mandant, int vorPosID, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key parts are needed; leaving one out can match several rows.
			parameters.AddClauseParameter(PpsFfMaterialItem.BelPosIDFaFieldID, belPosIDFa);
			parameters.AddClauseParameter(PpsFfMaterialItem.MandantFieldID, mandant);
			parameters.AddClauseParameter(PpsFfMaterialItem.VorPosIDFieldID, vorPosID);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch an instance of this entity using a QueryParameterList
		/// </summary>
		/// <returns>Returns a populated instance of PpsFfMaterialItem</returns>
		/// <exclude/>
		public static PpsFfMaterialItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFfMaterialItem>(parameters);
		}

		#endregion

		#region Public Static Delete Methods

		/// <summary>
		/// Delete an instance of this entity
		/// </summary>
		/// <returns>Returns true on success, false if concurrency failure or unsatisfied constraints exist</returns>
		public static bool Delete(IEntityAdapter adapter, int belPosIDFa, short mandant, int vorPosID)
		{
			// Key-only item for the delete; a failure is returned as false, not thrown.
			PpsFfMaterialItem item = new PpsFfMaterialItem(belPosIDFa, mandant, vorPosID);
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
