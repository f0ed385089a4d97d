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
	/// Represents a single <see cref="StatEKArtikelgruppenSet"/> entity.
	/// </summary>
	[Serializable]
	public class StatEKArtikelgruppenItem : EntityItem
	{	
		#region constructors

		/// <summary>
		/// Creates a new entity item with default values.
		/// </summary>
		public StatEKArtikelgruppenItem() : base()
		{
		}
	
		/// <summary>
		/// Creates a new entity item with the given key values.
		/// </summary>
		/// <param name="artikelgruppe">Initial value of the Artikelgruppe property.</param>
		/// <param name="periode">Initial value of the Periode property.</param>
		/// <param name="mandant">Initial value of the Mandant property.</param>
		/// <param name="hauptartikelgruppe">Initial value of the Hauptartikelgruppe property.</param>
		/// <param name="vaterartikelgruppe">Initial value of the Vaterartikelgruppe property.</param>
		public StatEKArtikelgruppenItem(string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe) : base()
		{
			// All five values form the key, both parent group fields included. The same group
			// under a different Hauptartikelgruppe or Vaterartikelgruppe is a separate row.
			Artikelgruppe = artikelgruppe;
			Periode = periode;
			Mandant = mandant;
			Hauptartikelgruppe = hauptartikelgruppe;
			Vaterartikelgruppe = vaterartikelgruppe;
		}
		
		/// <summary>
		/// Creates a new entity item as a copy of the given item.
		/// </summary>
		public StatEKArtikelgruppenItem(StatEKArtikelgruppenItem source) : base()
		{
			// The copy takes all field values from the source, key and Timestamp included.
			this.Clone(source);
		}
		
		#endregion
	
		#region item properties
	
		/// <summary>Represents the entity property Artikelgruppe.</summary>
		public const string ArtikelgruppeFieldID = "Artikelgruppe";
	
		/// <summary>
		/// Gets or sets the value of entity property Artikelgruppe.
		/// </summary>
		public string Artikelgruppe
		{
			get { return GetString(ArtikelgruppeFieldID); }
			set { this[ArtikelgruppeFieldID] = value; }
		}
	
		/// <summary>Represents the entity property Periode.</summary>
		public const string PeriodeFieldID = "Periode";
	
		/// <summary>
		/// Gets or sets the value of entity property Periode.
		/// </summary>
		public int Periode
		{
			get { return GetInt32(PeriodeFieldID); }
			// Periode is part of the key, so statistics for different periods are separate rows.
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
			// The value it yields for a null quantity comes from the base class. Test Menge first
			// when null matters.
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
	
		/// <summary>Represents the entity property Hauptartikelgruppe.</summary>
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
	
		/// <summary>
		/// Gets or sets the value of entity property Hauptartikelgruppe.
		/// </summary>
		public string Hauptartikelgruppe
		{
			// This is a key field. Changing it on a loaded item changes which row the item refers
			// to.
			get { return GetString(HauptartikelgruppeFieldID); }
			set { this[HauptartikelgruppeFieldID] = value; }
		}
	
		/// <summary>Represents the entity property Vaterartikelgruppe.</summary>
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
	
		/// <summary>
		/// Gets or sets the value of entity property Vaterartikelgruppe.
		/// </summary>
		public string Vaterartikelgruppe
		{
			// This is a key field. Changing it on a loaded item changes which row the item refers
			// to.
			get { return GetString(VaterartikelgruppeFieldID); }
			set { this[VaterartikelgruppeFieldID] = value; }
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
		/// Gets the type of the entity item (<see cref="StatEKArtikelgruppenItem"/>).
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(StatEKArtikelgruppenItem);
			}
		}
	
		#region static fetch methods
	
		/// <summary>
		/// Creates an empty entity based on composite primary key fields and returns it.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used
		/// to create the entity </param>
		/// <param name="artikelgruppe">Primary key field StatEKArtikelgruppen.Artikelgruppe</param> 
		/// <param name="periode">Primary key field StatEKArtikelgruppen.Periode</param> 
		/// <param name="mandant">Primary key field StatEKArtikelgruppen.Mandant</param> 
		/// <param name="hauptartikelgruppe">Primary key field StatEKArtikelgruppen.Hauptartikelgruppe</param> 
		/// <param name="vaterartikelgruppe">Primary key field StatEKArtikelgruppen.Vaterartikelgruppe</param> 
		/// <returns>Returns the new entity</returns>
		public static StatEKArtikelgruppenItem Create(
			IEntityAdapter adapter,
			string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe
			)
		{
			StatEKArtikelgruppenItem item = new StatEKArtikelgruppenItem(artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe);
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
		/// <param name="artikelgruppe">Primary key field StatEKArtikelgruppen.Artikelgruppe</param> 
		/// <param name="periode">Primary key field StatEKArtikelgruppen.Periode</param> 
		/// <param name="mandant">Primary key field StatEKArtikelgruppen.Mandant</param> 
		/// <param name="hauptartikelgruppe">Primary key field StatEKArtikelgruppen.Hauptartikelgruppe</param> 
		/// <param name="vaterartikelgruppe">Primary key field StatEKArtikelgruppen.Vaterartikelgruppe</param> 
		/// <returns>Returns an entity populated by the entity query</returns>
		public static StatEKArtikelgruppenItem Fetch(
			IEntityAdapter adapter,
			string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe
			)
		{
			// Defaults to reading committed data only.
			return Fetch(adapter, artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe, false);
		}

		/// <summary>
		/// Runs a query that uniquely identifies an entity based on composite 
		/// primary key fields and returns the given entity.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="artikelgruppe">Primary key field StatEKArtikelgruppen.Artikelgruppe</param>
		/// <param name="periode">Primary key field StatEKArtikelgruppen.Periode</param>
		/// <param name="mandant">Primary key field StatEKArtikelgruppen.Mandant</param>
		/// <param name="hauptartikelgruppe">Primary key field StatEKArtikelgruppen.Hauptartikelgruppe</param>
		/// <param name="vaterartikelgruppe">Primary key field StatEKArtikelgruppen.Vaterartikelgruppe</param>
		/// <param name="uncommittedSnapshot">Indicates if the fetch operation is executed with uncommitted snapshots.</param>
		/// <returns>Returns an entity populated by the entity query</returns>
		public static StatEKArtikelgruppenItem Fetch(
			IEntityAdapter adapter, string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ArtikelgruppeFieldID, artikelgruppe);
			parameters.AddClauseParameter(PeriodeFieldID, periode);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(HauptartikelgruppeFieldID, hauptartikelgruppe);
			// All five key parts are required. Leaving out a parent group field can match the same
			// group under several parents.
			parameters.AddClauseParameter(VaterartikelgruppeFieldID, vaterartikelgruppe);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Runs a parameterized query to find an entity 
		/// based on the given <see cref="QueryParameterList"/> object.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> object used to run the query.</param>
		/// <param name="parameters">Defines the <see cref="QueryParameterList"/> object with the query parameters.</param>
		/// <returns>Returns an entity populated by the entity query.</returns>
		public static StatEKArtikelgruppenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What is returned when no row matches is decided by the adapter.
			return adapter.Fetch<StatEKArtikelgruppenItem>(parameters);
		}
		#endregion
		
		#region static delete methods
	
		/// <summary>
		/// Deletes an entity item using the given composite primary key fields.
		/// </summary>
		/// <param name="adapter">Defines the <see cref="IEntityAdapter"/> 
		/// object used to run the delete operation
		/// and update its state which is set to detached on success.</param>
		/// <param name="artikelgruppe">Primary key field StatEKArtikelgruppen.Artikelgruppe</param> 
		/// <param name="periode">Primary key field StatEKArtikelgruppen.Periode</param> 
		/// <param name="mandant">Primary key field StatEKArtikelgruppen.Mandant</param> 
		/// <param name="hauptartikelgruppe">Primary key field StatEKArtikelgruppen.Hauptartikelgruppe</param> 
		/// <param name="vaterartikelgruppe">Primary key field StatEKArtikelgruppen.Vaterartikelgruppe</param> 
		/// <returns>
		/// Returns <c>true</c> on success
		/// </returns>
		public static bool Delete(
			IEntityAdapter adapter,
			string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe
			)
		{
			// The key-only item is never attached to the adapter and is used just to identify the
			// row.
			StatEKArtikelgruppenItem item = new StatEKArtikelgruppenItem(artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe);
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
