using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Item Class

	/// <summary>
	/// Represents a single <see cref="StatEKArtikelSet"/> entity.
	/// </summary>
	[Serializable]
	public class StatEKArtikelItem : EntityItem
	{	
		#region constructors

		/// <summary>
		/// Creates a new entity item with default values.
		/// </summary>
		public StatEKArtikelItem() : base()
		{
		}
	
		/// <summary>
		/// Creates a new entity item with the given key values.
		/// </summary>
		/// <param name="artikel">Initial value of the Artikel property.</param>
		/// <param name="periode">Initial value of the Periode property.</param>
		/// <param name="mandant">Initial value of the Mandant property.</param>
		/// <param name="auspraegungID">Initial value of the AuspraegungID property.</param>
		public StatEKArtikelItem(string artikel, int periode, short mandant, int auspraegungID) : base()
		{
			// The four values together form the key. The same article with a different
			// AuspraegungID is a separate statistics row.
			Artikel = artikel;
			Periode = periode;
			Mandant = mandant;
			AuspraegungID = auspraegungID;
		}
		
		/// <summary>
		/// Creates a new entity item as a copy of the given item.
		/// </summary>
		public StatEKArtikelItem(StatEKArtikelItem source) : base()
		{
			// The copy takes all field values from the source, key and Timestamp included.
			this.Clone(source);
		}
		
		#endregion
	
		#region item properties
	
		/// <summary>Represents the entity property Artikel.</summary>
		public const string ArtikelFieldID = "Artikel";
	
		/// <summary>
		/// Gets or sets the value of entity property Artikel.
		/// </summary>
		public string Artikel
		{
			get { return GetString(ArtikelFieldID); }
			set { this[ArtikelFieldID] = value; }
		}
	
		/// <summary>Represents the entity property Periode.</summary>
		public const string PeriodeFieldID = "Periode";
	
		/// <summary>
		/// Gets or sets the value of entity property Periode.
		/// </summary>
		public int Periode
		{
			get { return GetInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}
	
		/// <summary>Represents the entity property Mandant.</summary>
		public const string MandantFieldID = "Mandant";
	
		/// <summary>
		/// Gets or sets the value of entity property Mandant.
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
	
		/// <summary>Represents the entity property AuspraegungID.</summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";
	
		/// <summary>
		/// Gets or sets the value of entity property AuspraegungID.
		/// </summary>
		public int AuspraegungID
		{
			get { return GetInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		/// <summary>Represents the entity property Menge.</summary>
		public const string MengeFieldID = "Menge";
	
		/// <summary>
		/// Gets or sets the value of entity property Menge.
		/// </summary>
		public decimal? Menge
		{
			// Null means no quantity is recorded, which is different from a quantity of zero.
			get { return GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of entity property Menge as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MengeValue
		{
			// The value it yields for null comes from the base class. Test Menge first when null
			// matters.
			get { return GetDecimal(MengeFieldID); }
		}
	
		/// <summary>Represents the entity property Umsatz.</summary>
		public const string UmsatzFieldID = "Umsatz";
	
		/// <summary>
		/// Gets or sets the value of entity property Umsatz.
		/// </summary>
		public decimal? Umsatz
		{
			// Null means no turnover is recorded, which is different from a turnover of zero.
			get { return GetNullableDecimal(UmsatzFieldID); }
			set { this[UmsatzFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of entity property Umsatz as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal UmsatzValue
		{
			// The value it yields for null comes from the base class. Test Umsatz first when null
			// matters.
			get { return GetDecimal(UmsatzFieldID); }
		}
	
		/// <summary>Represents the entity property Timestamp.</summary>
		public const string TimestampFieldID = "Timestamp";
	
		/// <summary>
		/// Gets or sets the value of entity property Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp is kept out of data binding, so a bound UI never overwrites it.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
	
		#endregion
	
		/// <summary>
		/// Gets the type of the entity item (<see cref="StatEKArtikelItem"/>).
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(StatEKArtikelItem);
			}
		}
	
		#region static fetch methods
	
		/// <summary>
		/// Creates an empty entity based on composite primary key fields and returns it.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used
		/// to create the entity </param>
		/// <param name="artikel">Primary key field StatEKArtikel.Artikel</param> 
		/// <param name="periode">Primary key field StatEKArtikel.Periode</param> 
		/// <param name="mandant">Primary key field StatEKArtikel.Mandant</param> 
		/// <param name="auspraegungID">Primary key field StatEKArtikel.AuspraegungID</param> 
		/// <returns>Returns the new entity</returns>
		public static StatEKArtikelItem Create(
			IEntityAdapter adapter,
			string artikel, int periode, short mandant, int auspraegungID
			)
		{
			StatEKArtikelItem item = new StatEKArtikelItem(artikel, periode, mandant, auspraegungID);
			// Only the key fields are set here. Menge and Umsatz remain unset until they are
			// assigned.
			item.Adapter = adapter; 
			return item;
		}
	
		/// <summary>
		/// Runs a query that uniquely identifies an entity based on composite 
		/// primary key fields and returns the given entity.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="artikel">Primary key field StatEKArtikel.Artikel</param> 
		/// <param name="periode">Primary key field StatEKArtikel.Periode</param> 
		/// <param name="mandant">Primary key field StatEKArtikel.Mandant</param> 
		/// <param name="auspraegungID">Primary key field StatEKArtikel.AuspraegungID</param> 
		/// <returns>Returns an entity populated by the entity query</returns>
		public static StatEKArtikelItem Fetch(
			IEntityAdapter adapter,
			string artikel, int periode, short mandant, int auspraegungID
			)
		{
			// Defaults to reading committed data only.
			return Fetch(adapter, artikel, periode, mandant, auspraegungID, false);
		}

		/// <summary>
		/// Runs a query that uniquely identifies an entity based on composite 
		/// primary key fields and returns the given entity.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="artikel">Primary key field StatEKArtikel.Artikel</param>
		/// <param name="periode">Primary key field StatEKArtikel.Periode</param>
		/// <param name="mandant">Primary key field StatEKArtikel.Mandant</param>
		/// <param name="auspraegungID">Primary key field StatEKArtikel.AuspraegungID</param>
		/// <param name="uncommittedSnapshot">Indicates if the fetch operation is executed with uncommitted snapshots.</param>
		/// <returns>Returns an entity populated by the entity query</returns>
		public static StatEKArtikelItem Fetch(
			IEntityAdapter adapter, string artikel, int periode, short mandant, int auspraegungID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ArtikelFieldID, artikel);
			parameters.AddClauseParameter(PeriodeFieldID, periode);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			// AuspraegungID is required even for articles without variants, because it is part of
			// the key.
			parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Runs a parameterized query to find an entity 
		/// based on the given <see cref="QueryParameterList"/> object.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="parameters">Defines the <see cref="QueryParameterList"/> object with the query parameters.</param>
		/// <returns>Returns an entity populated by the entity query.</returns>
		public static StatEKArtikelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What is returned when no row matches is decided by the adapter.
			return adapter.Fetch<StatEKArtikelItem>(parameters);
		}
		#endregion
		
		#region static delete methods
	
		/// <summary>
		/// Deletes an entity item using the given composite primary key fields.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> 
		/// object used to run the delete operation
		/// and update its state which is set to detached on success.</param>
		/// <param name="artikel">Primary key field StatEKArtikel.Artikel</param> 
		/// <param name="periode">Primary key field StatEKArtikel.Periode</param> 
		/// <param name="mandant">Primary key field StatEKArtikel.Mandant</param> 
		/// <param name="auspraegungID">Primary key field StatEKArtikel.AuspraegungID</param> 
		/// <returns>
		/// Returns <c>true</c> on success
		/// </returns>
		public static bool Delete(
			IEntityAdapter adapter,
			string artikel, int periode, short mandant, int auspraegungID
			)
		{
			// The key-only item is never attached to the adapter and is used just to identify the
			// row.
			StatEKArtikelItem item = new StatEKArtikelItem(artikel, periode, mandant, auspraegungID);
			// A failed delete returns false instead of throwing.
			return adapter.TryDelete(item).IsSucceeded; 
		}
		#endregion	

		#region worker methods

		/// <summary>
		/// Empty override; this entity has no constrained data to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion

	}
	#endregion

}

#pragma warning restore 1591
