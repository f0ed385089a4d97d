using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents the entity object 'LagerbestandHistorieItem'.
	/// </summary>
	[Serializable]
	public class LagerbestandHistorieItem : EntityItem
	{
		#region Public Constants

		/// <summary>
		/// Defines the name of the 'Artikelnummer' field.
		/// </summary>
		public const String ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>
		/// Defines the name of the 'AuspraegungID' field.
		/// </summary>
		public const String AuspraegungIDFieldID = "AuspraegungID";
		/// <summary>
		/// Defines the name of the 'Datum' field.
		/// </summary>
		public const String DatumFieldID = "Datum";
		/// <summary>
		/// Defines the name of the 'Lagerkennung' field.
		/// </summary>
		public const String LagerkennungFieldID = "Lagerkennung";
		/// <summary>
		/// Defines the name of the 'Mandant' field.
		/// </summary>
		public const String MandantFieldID = "Mandant";
		/// <summary>
		/// Defines the name of the 'Bestand' field.
		/// </summary>
		public const String BestandFieldID = "Bestand";
		/// <summary>
		/// Defines the name of the 'Timestamp' field.
		/// </summary>
		public const String TimestampFieldID = "Timestamp";
		#endregion

		/// <summary>
		/// Initializes a new instance of the LagerbestandHistorieItem class.
		/// </summary>
		public LagerbestandHistorieItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the LagerbestandHistorieItem class.
		/// </summary>
		public LagerbestandHistorieItem(String artikelnummer, Int32 auspraegungID, DateTime datum, String lagerkennung, Int16 mandant)
		{
			// These five fields together identify one history row; Fetch, Delete and FindItem
			// match on exactly this set, so a row cannot be addressed with any of them left out.
			this.Artikelnummer = artikelnummer;
			this.AuspraegungID = auspraegungID;
			this.Datum = datum;
			this.Lagerkennung = lagerkennung;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the LagerbestandHistorieItem class 
		/// by cloning an existing item.
		/// </summary>
		/// <param name="source">The entity item to clone.</param>
		public LagerbestandHistorieItem(LagerbestandHistorieItem source)
		{
			// Clone data
			this.Clone(source);
		}

		#region Public Properties

		/// <summary>
		/// Gets or sets the entity field 'Artikelnummer'.
		/// </summary>
		public String Artikelnummer
		{
			get { return this.GetString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the entity field 'AuspraegungID'.
		/// </summary>
		public Int32 AuspraegungID
		{
			get { return this.GetInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the entity field 'Datum'.
		/// </summary>
		public DateTime Datum
		{
			get { return this.GetDateTime(DatumFieldID); }
			set { this[DatumFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the entity field 'Lagerkennung'.
		/// </summary>
		public String Lagerkennung
		{
			get { return this.GetString(LagerkennungFieldID); }
			set { this[LagerkennungFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the entity field 'Mandant'.
		/// </summary>
		public Int16 Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// Gets or sets the entity field 'Bestand'.
		/// </summary>
		public Decimal? Bestand
		{
			// Nullable view of the stock quantity; a database null comes back as null here rather
			// than zero.
			get { return this.GetNullableDecimal(BestandFieldID); }
			set { this[BestandFieldID] = value; }
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal BestandValue
		{
			// Non-nullable read of the same field for callers that need a plain decimal; it has no
			// setter, so writes go through Bestand.
			get { return this.GetDecimal(BestandFieldID); }
		}
		/// <summary>
		/// Gets or sets the entity field 'Timestamp'.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			// Row version bytes kept with the record; hidden from binding and designers so it is
			// carried along but never edited in a grid.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion

		/// <summary>
		/// Reports the concrete entity type so the adapter and sets can map this class to its table
		/// without reflection on the instance.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(LagerbestandHistorieItem); }
		}

		#region Public Static Methods

		/// <summary>
		/// Creates a new initialized LagerbestandHistorieItem.
		/// </summary>
		public static LagerbestandHistorieItem Create(IEntityAdapter adapter, String artikelnummer, Int32 auspraegungID, DateTime datum, String lagerkennung, Int16 mandant)
		{
			// Only the key fields are set; Bestand stays unset until the caller assigns it.
			LagerbestandHistorieItem newEntity = new LagerbestandHistorieItem(artikelnummer, auspraegungID, datum, lagerkennung, mandant);
			// The adapter must be attached before the entity is saved or used to load related
			// data, since those calls go through it.
			newEntity.Adapter = adapter;

			return newEntity;
		}

		/// <summary>
		/// Fetches a specific LagerbestandHistorieItem.
		/// </summary>
		public static LagerbestandHistorieItem Fetch(IEntityAdapter adapter, String artikelnummer, Int32 auspraegungID, DateTime datum, String lagerkennung, Int16 mandant)
		{
			// Defaults to a normal committed read; use the overload with uncommittedSnapshot to
			// read rows not yet committed.
			return LagerbestandHistorieItem.Fetch(adapter, artikelnummer, auspraegungID, datum, lagerkennung, mandant, false);
		}

		/// <summary>
		/// Fetches a specific LagerbestandHistorieItem.
		/// </summary>
		public static LagerbestandHistorieItem Fetch(IEntityAdapter adapter, String artikelnummer, Int32 auspraegungID, DateTime datum, String lagerkennung, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// Set before the clauses are added; it changes how the read is isolated, not which
			// rows match.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Every key field is added as an equality clause, so the query matches at most the
			// single row for this key.
			parameters.AddClauseParameter(LagerbestandHistorieItem.ArtikelnummerFieldID, artikelnummer);
			parameters.AddClauseParameter(LagerbestandHistorieItem.AuspraegungIDFieldID, auspraegungID);
			parameters.AddClauseParameter(LagerbestandHistorieItem.DatumFieldID, datum);
			parameters.AddClauseParameter(LagerbestandHistorieItem.LagerkennungFieldID, lagerkennung);
			parameters.AddClauseParameter(LagerbestandHistorieItem.MandantFieldID, mandant);

			return LagerbestandHistorieItem.Fetch(adapter, parameters);			
		}

		/// <summary>
		/// Fetches a LagerbestandHistorieItem with the specified query.
		/// </summary>
		public static LagerbestandHistorieItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All fetch overloads end here, so a change in how items are loaded only needs to be
			// made in this one place.
			return adapter.Fetch<LagerbestandHistorieItem>(parameters);
		}

		/// <summary>
		/// Deletes a specific LagerbestandHistorieItem.
		/// This is an easy way to delete an entity without fetching it first.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, String artikelnummer, Int32 auspraegungID, DateTime datum, String lagerkennung, Int16 mandant)
		{
			// A key-only instance is enough for the delete: no read happens first, so nothing is
			// known about the row beyond its key.
			LagerbestandHistorieItem entity = new LagerbestandHistorieItem(artikelnummer, auspraegungID, datum, lagerkennung, mandant);

			// Returns false instead of throwing when the delete does not succeed, for example when
			// no row has this key.
			return (adapter.TryDelete(entity).IsSucceeded);
		}
		#endregion

		/// <summary>
		/// Intentionally empty: this entity has no child lists whose key fields must follow the
		/// parent.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
