using System;
using System.Data;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// Reorder level per warehouse, item, variant and client; all four fields together form the
	/// key.
	/// </summary>
	[Serializable]
	public class PpsFfMeldebestandItem : EntityItem
    {
		#region Class Constructors
		/// <summary>
		/// Default class constructor
		/// </summary>
		public PpsFfMeldebestandItem() :
			base()
		{
		}

		/// <summary>
		/// Construct with identification field values
		/// </summary>
		public PpsFfMeldebestandItem(string lagerkennung, string artikelnummer, int auspraegungId, short mandant)
		{
			// Store field identity values
			this.Lagerkennung = lagerkennung;
			// String key parts go through GetString without a nullable form, so they are expected
			// to be set on every stored row.
			this.Artikelnummer = artikelnummer;
			// AuspraegungId is a non-nullable key part here, although the other records hold a
			// nullable AuspraegungID.
			this.AuspraegungId = auspraegungId;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor
		/// </summary>
		/// <param name="source">Source object to copy from</param>
		public PpsFfMeldebestandItem(PpsFfMeldebestandItem source) 
        {
            // The key is copied as it is, so the copy refers to the same row as its source.
            base.Clone(source);
        }
		#endregion

        #region Public Field ID Constants
		/// <summary>
		/// Lagerkennung (varchar(10))
		/// </summary>
		public const string LagerkennungFieldID = "Lagerkennung";

		/// <summary>
		/// Artikelnummer (varchar(50))
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>
		/// AuspraegungId (INT4)
		/// </summary>
		public const string AuspraegungIdFieldID = "AuspraegungId";

		/// <summary>
		/// Mandant (INT2)
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Meldebestand (MONEY)
		/// </summary>
		public const string MeldebestandFieldID = "Meldebestand";

		/// <summary>
		/// Timestamp (TIMESTAMP)
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Public Properties

		/// <summary>
		/// Lagerkennung (varchar(10)) [Get, Set]
		/// </summary>
		public string Lagerkennung
		{
			// Key field of up to 10 characters; longer values will not fit the column.
			get { return base.GetString(PpsFfMeldebestandItem.LagerkennungFieldID); }
			set { base[PpsFfMeldebestandItem.LagerkennungFieldID] = value; }
		}

		/// <summary>
		/// Artikelnummer (varchar(50)) [Get, Set]
		/// </summary>
		public string Artikelnummer
		{
			get { return base.GetString(PpsFfMeldebestandItem.ArtikelnummerFieldID); }
			set { base[PpsFfMeldebestandItem.ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// AuspraegungId (INT4) [Get, Set]
		/// </summary>
		public int AuspraegungId
		{
			get { return base.GetInt32(PpsFfMeldebestandItem.AuspraegungIdFieldID); }
			set { base[PpsFfMeldebestandItem.AuspraegungIdFieldID] = value; }
		}

		/// <summary>
		/// Mandant (INT2) [Get, Set]
		/// </summary>
		public short Mandant
		{
			get { return base.GetInt16(PpsFfMeldebestandItem.MandantFieldID); }
			set { base[PpsFfMeldebestandItem.MandantFieldID] = value; }
		}

		/// <summary>
		/// Meldebestand (MONEY) [Get, Set]
		/// </summary>
		public decimal Meldebestand
		{
			// The reorder level is non-nullable here, so a null column reads back as a plain
			// decimal.
			get { return base.GetDecimal(PpsFfMeldebestandItem.MeldebestandFieldID); }
			set { base[PpsFfMeldebestandItem.MeldebestandFieldID] = value; }
		}

		/// <summary>
		/// Timestamp (TIMESTAMP) [Get, Set]
		/// </summary>
		/// <exclude/>
		[HiddenForDataBinding, Browsable(false)]
		public byte[] Timestamp
		{
			get { return base.GetBytes(PpsFfMeldebestandItem.TimestampFieldID); }
			set { base[PpsFfMeldebestandItem.TimestampFieldID] = value; }
		}

        #endregion

        #region EntityItem Implementation
        /// <summary>
        /// Return the CLR type of this entity
        /// </summary>
        /// <value>An EntityItemDescriptor for this object instance</value>
        public override Type EntityType
        {
            get { return typeof(PpsFfMeldebestandItem); } 
        }
        #endregion

        #region Public Static Create Methods

		/// <summary>
		/// Create a new Item instance against the specified adapter
		/// </summary>
		public static PpsFfMeldebestandItem Create(IEntityAdapter adapter, string lagerkennung, string artikelnummer, int auspraegungId, short mandant)
		{
			PpsFfMeldebestandItem item = new PpsFfMeldebestandItem(lagerkennung, artikelnummer, auspraegungId, mandant);
			item.Adapter = adapter;
			return item;
		}

		#endregion

		#region Public Static Fetch Methods

		/// <summary>
		/// Fetch an instance of this entity
		/// </summary>
		/// <returns>Returns a populated instance of PpsFfMeldebestandItem</returns>
		/// <exclude/>
		public static PpsFfMeldebestandItem Fetch(IEntityAdapter adapter, string lagerkennung, string artikelnummer, int auspraegungId, short mandant)
		{
			// Defaults uncommittedSnapshot to false.
			return Fetch(adapter, lagerkennung, artikelnummer, auspraegungId, mandant, false);
		}

		/// <summary>
		/// Fetch an instance of this entity
		/// </summary>
		/// <returns>Returns a populated instance of PpsFfMeldebestandItem</returns>
		/// <exclude/>
		public static PpsFfMeldebestandItem Fetch(IEntityAdapter adapter, string lagerkennung, string artikelnummer, int auspraegungId, short mandant, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key parts go into the clause; string keys must match the stored text as it
			// is.
			parameters.AddClauseParameter(PpsFfMeldebestandItem.LagerkennungFieldID, lagerkennung);
			parameters.AddClauseParameter(PpsFfMeldebestandItem.ArtikelnummerFieldID, artikelnummer);
			parameters.AddClauseParameter(PpsFfMeldebestandItem.AuspraegungIdFieldID, auspraegungId);
			parameters.AddClauseParameter(PpsFfMeldebestandItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch an instance of this entity using a QueryParameterList
		/// </summary>
		/// <returns>Returns a populated instance of PpsFfMeldebestandItem</returns>
		/// <exclude/>
		public static PpsFfMeldebestandItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFfMeldebestandItem>(parameters);
		}

		#endregion

		#region Public Static Delete Methods

		/// <summary>
		/// Delete an instance of this entity
		/// </summary>
		/// <returns>Returns true on success, false if concurrency failure or unsatisfied constraints exist</returns>
		public static bool Delete(IEntityAdapter adapter, string lagerkennung, string artikelnummer, int auspraegungId, short mandant)
		{
			// Key-only delete; returns false on a concurrency failure or unmet constraint.
			PpsFfMeldebestandItem item = new PpsFfMeldebestandItem(lagerkennung, artikelnummer, auspraegungId, mandant);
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
