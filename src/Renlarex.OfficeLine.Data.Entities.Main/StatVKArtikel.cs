using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region StatVKArtikelItem class

	/// <summary>
	/// Implements the EntityItem class for the StatVKArtikel entity.
	/// </summary>
	[Serializable()]
	public class StatVKArtikelItem : EntityItem
	{

		#region Construction
		/// <summary>
		/// Standard constructor.
		/// </summary>
		public StatVKArtikelItem()
		{
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="source">The <see cref="StatVKArtikelItem"/> object from which
		/// data is to be copied.</param>
		public StatVKArtikelItem(StatVKArtikelItem source)
		{
			// Copies every field value of the source item, key fields included, so the new item
			// starts with the same composite key as the source.
			Clone(source);
		}

		/// <summary>
		/// Constructor including key values.
		/// </summary>
		/// <param name="artikel">The <b>Artikel</b> value.</param>
		/// <param name="periode">The <b>Periode</b> value.</param>
		/// <param name="mandant">The <b>Mandant</b> value.</param>
		/// <param name="auspraegungID">The <b>AuspraegungID</b> value.</param>
		public StatVKArtikelItem(string artikel, int periode, short mandant, int auspraegungID)
		{
			// The four key values are assigned through the field indexer, just like any other
			// property. Create and Delete use this constructor to build an item that carries only
			// its key.
			this.Artikel = artikel;
			this.Periode = periode;
			this.Mandant = mandant;
			this.AuspraegungID = auspraegungID;
		}
		#endregion

		#region Public properties

		#region Field IDs

		/// <summary>
		/// Field ID for the <b>Artikel</b> value.
		/// </summary>
		public const string ArtikelFieldID = "Artikel";

		/// <summary>
		/// Field ID for the <b>Periode</b> value.
		/// </summary>
		public const string PeriodeFieldID = "Periode";

		/// <summary>
		/// Field ID for the <b>Mandant</b> value.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Field ID for the <b>AuspraegungID</b> value.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>
		/// Field ID for the <b>Menge</b> value.
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// Field ID for the <b>Umsatz</b> value.
		/// </summary>
		public const string UmsatzFieldID = "Umsatz";

		/// <summary>
		/// Field ID for the <b>Roherloes</b> value.
		/// </summary>
		public const string RoherloesFieldID = "Roherloes";

		/// <summary>
		/// Field ID for the <b>Timestamp</b> value.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Field values

		/// <summary>
		/// Gets or sets the <b>Artikel</b> value.
		/// </summary>
		public string Artikel 
		{ 
			// The key getter reads with GetString rather than GetNullableString, so the caller
			// never gets null back the way the nullable accessors in StatVKItem can return it.
			get	{ return GetString(ArtikelFieldID); }
			set	{ this[ArtikelFieldID] = value; } 
		}

		/// <summary>
		/// Gets or sets the <b>Periode</b> value.
		/// </summary>
		public int Periode 
		{ 
			get	{ return GetInt32(PeriodeFieldID); }
			set	{ this[PeriodeFieldID] = value; } 
		}

		/// <summary>
		/// Gets or sets the <b>Mandant</b> value.
		/// </summary>
		public short Mandant 
		{ 
			get	{ return GetInt16(MandantFieldID); }
			set	{ this[MandantFieldID] = value; } 
		}

		/// <summary>
		/// Gets or sets the <b>AuspraegungID</b> value.
		/// </summary>
		public int AuspraegungID 
		{ 
			get	{ return GetInt32(AuspraegungIDFieldID); }
			set	{ this[AuspraegungIDFieldID] = value; } 
		}

		/// <summary>
		/// Gets or sets the <b>Menge</b> value. (Nullable)
		/// </summary>
		public decimal? Menge 
		{ 
			// Null here means no stored quantity. MengeValue reads the same field but turns null
			// into 0, so sums over a set should use the Value form.
			get	{ return GetNullableDecimal(MengeFieldID); }
			set	{ this[MengeFieldID] = value; } 
		}

		/// <summary>
		/// Gets the <b>Menge</b> value or, if that is null, 0. (Not Nullable)
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MengeValue { get { return GetDecimal(MengeFieldID); } }

		/// <summary>
		/// Gets or sets the <b>Umsatz</b> value. (Nullable)
		/// </summary>
		public decimal? Umsatz 
		{ 
			get	{ return GetNullableDecimal(UmsatzFieldID); }
			set	{ this[UmsatzFieldID] = value; } 
		}

		/// <summary>
		/// Gets the <b>Umsatz</b> value or, if that is null, 0. (Not Nullable)
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal UmsatzValue { get { return GetDecimal(UmsatzFieldID); } }

		/// <summary>
		/// Gets or sets the <b>Roherloes</b> value. (Nullable)
		/// </summary>
		public decimal? Roherloes 
		{ 
			get	{ return GetNullableDecimal(RoherloesFieldID); }
			set	{ this[RoherloesFieldID] = value; } 
		}

		/// <summary>
		/// Gets the <b>Roherloes</b> value or, if that is null, 0. (Not Nullable)
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal RoherloesValue { get { return GetDecimal(RoherloesFieldID); } }

		/// <summary>
		/// Gets or sets the <b>Timestamp</b> value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp 
		{ 
			// Timestamp is never set in this class. It is carried along with the other fields, and
			// the data binding attributes keep it out of binding.
			get	{ return GetBytes(TimestampFieldID); }
			set	{ this[TimestampFieldID] = value; } 
		}
		#endregion
		#endregion

		#region Public overridden properties

		/// <summary>
		/// Gets the type of the data access entity object for this EntityItem class.
		/// </summary>
		/// <value><see cref="StatVKArtikel"/> class object type.</value>
		public override Type EntityType
		{
			// This returns the item type itself, not a separate entity class.
			// StatVKArtikelSet.EntityType returns the same type, so the set and the item agree.
			get	{ return typeof( StatVKArtikelItem ); }
		}
		#endregion

		#region Public methods

		/// <summary>
		/// Constructs a new object of the <see cref="StatVKArtikelItem"/> type using the passed adapter.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that creates the StatVKArtikelItem.</param>
		/// <param name="artikel">The new item's <b>Artikel</b> value.</param>
		/// <param name="periode">The new item's <b>Periode</b> value.</param>
		/// <param name="mandant">The new item's <b>Mandant</b> value.</param>
		/// <param name="auspraegungID">The new item's <b>AuspraegungID</b> value.</param>

		public static StatVKArtikelItem Create( IEntityAdapter adapter, string artikel, int periode, short mandant, int auspraegungID )
		{
			// The adapter is assigned only after the key constructor runs. An item built with the
			// plain constructor has no adapter until one is set on it.
			return new StatVKArtikelItem( artikel, periode, mandant, auspraegungID ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a particular <b>StatVKArtikel</b> object through the passed adapter, using the key values as the criteria.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKArtikelItem object.</param>
		/// <param name="artikel">Values to find <b>Artikel</b> by.</param>
		/// <param name="periode">Values to find <b>Periode</b> by.</param>
		/// <param name="mandant">Values to find <b>Mandant</b> by.</param>
		/// <param name="auspraegungID">Values to find <b>AuspraegungID</b> by.</param>
		public static StatVKArtikelItem Fetch( IEntityAdapter adapter, string artikel, int periode, short mandant, int auspraegungID )
		{
			// Defaults to an ordinary read. Use the overload below to ask for an uncommitted
			// snapshot.
			return Fetch(adapter, artikel, periode, mandant, auspraegungID, false);
		}

		/// <summary>
		/// Fetches one item by all four key fields. Leaving out any of them, such as AuspraegungID,
		/// would no longer identify a single period line for one variant.
		/// </summary>
		public static StatVKArtikelItem Fetch( IEntityAdapter adapter, string artikel, int periode, short mandant, int auspraegungID, bool uncommittedSnapshot )
		{
			// The UncommittedSnapshot flag is set on the parameter list before the clauses are
			// added, and it goes to the adapter together with them.
			var parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter( ArtikelFieldID, artikel );
			parameters.AddClauseParameter( PeriodeFieldID, periode );
			parameters.AddClauseParameter( MandantFieldID, mandant );
			parameters.AddClauseParameter( AuspraegungIDFieldID, auspraegungID );

			return Fetch( adapter, parameters );
		}
		/// <summary>
		/// The adapter builds the query from the parameter list. Extra clauses or conditions can be
		/// passed here instead of through the key overload.
		/// </summary>
		public static StatVKArtikelItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<StatVKArtikelItem>( parameters );
		}

		/// <summary>
		/// Deletes a particular <b>StatVKArtikel</b> object through the passed adapter, using the key values as the criteria.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKArtikelItem object.</param>
		/// <param name="artikel">Values to find <b>Artikel</b> by.</param>
		/// <param name="periode">Values to find <b>Periode</b> by.</param>
		/// <param name="mandant">Values to find <b>Mandant</b> by.</param>
		/// <param name="auspraegungID">Values to find <b>AuspraegungID</b> by.</param>
		public static bool Delete( IEntityAdapter adapter, string artikel, int periode, short mandant, int auspraegungID )
		{
			// A new item holding only the four key values is handed to TryDelete. No fetch happens
			// first, so no Timestamp is sent with it.
			var result = new StatVKArtikelItem( artikel, periode, mandant, auspraegungID );
			// Failure comes back as false rather than an exception. A caller that ignores the
			// return value cannot tell a deleted row from one that was left in place.
			return adapter.TryDelete( result ).IsSucceeded;
		}
		#endregion

		#region Protected methods
		/// <summary>
		/// Notification function called by a contained item to allow an object to
		/// keep itself up to date.
		/// </summary>
		/// <remarks>Called by the <see cref="Renlarex.OfficeLine.Data.Entities.Containment.IChildRelationship"/>
		/// implementation.</remarks>
		/// <param name="childEntity">The item being updated on which a property changed.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
	#endregion

	#region StatVKArtikelSet class

	/// <summary>
	/// Implements the EntitySet&lt;T&gt; class for the StatVKArtikelItem, which is the EntityItem class for StatVKArtikel entity.
	/// object, which manages a collection of StatVKArtikelItem objects.
	/// </summary>
	[Serializable()]
	public class StatVKArtikelSet : EntitySet<StatVKArtikelItem>
	{
		#region Construction
		/// <summary>
		/// Constructor.
		/// </summary>
		public StatVKArtikelSet()
		{
		}
		#endregion

		#region Public overridden properties
		/// <summary>
		/// Gets the type of the data access entity object for this EntityItem class.
		/// </summary>
		public override Type EntityType
		{
			get	{ return typeof( StatVKArtikelItem ); }
		}
		#endregion

		#region Public methods
		/// <summary>
		/// Fetches all <b>StatVKArtikel</b> objects through the passed adapter, using the specified
		/// parameters as search conditions.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKArtikelSet object.</param>
		/// <param name="mandant">Values to search <b>Mandant</b> by.</param>
		/// <returns>The newly fetched object.</returns>

		public static StatVKArtikelSet Fetch( IEntityAdapter adapter, short mandant )
		{
			// Loads every article statistic row for the client across all periods. The only filter
			// is Mandant.
			return Fetch(adapter, mandant, false);
		}
		public static StatVKArtikelSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
			var parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
			// The field name is written as a literal here, not as
			// StatVKArtikelItem.MandantFieldID, so both must be renamed together.
			parameters.AddClauseParameter( "Mandant", mandant );

			return Fetch( adapter, parameters );
		}
		public static StatVKArtikelSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<StatVKArtikelSet>( parameters );
		}

		/// <summary>
		/// Locates an item matching the supplied parameters (<see cref="EntitySet{T}.FindFirst(PredicatePropertyCollection, bool)"/>).
		/// </summary>
		/// <param name="artikel">Value to compare to the <b>Artikel</b> value.</param>
		/// <param name="periode">Value to compare to the <b>Periode</b> value.</param>
		/// <param name="mandant">Value to compare to the <b>Mandant</b> value.</param>
		/// <param name="auspraegungID">Value to compare to the <b>AuspraegungID</b> value.</param>
		public StatVKArtikelItem FindItem(string artikel, int periode, short mandant, int auspraegungID)
		{
			// Searches only the items already loaded into this set, with no database access. If no
			// item has the key, the result is whatever FindFirst returns when nothing matches.
			var predicates = new PredicatePropertyCollection();
			predicates.AddEquals( StatVKArtikelItem.ArtikelFieldID, artikel );
			predicates.AddEquals( StatVKArtikelItem.PeriodeFieldID, periode );
			predicates.AddEquals( StatVKArtikelItem.MandantFieldID, mandant );
			predicates.AddEquals( StatVKArtikelItem.AuspraegungIDFieldID, auspraegungID );

			return FindFirst(predicates);
		}
		#endregion
	}
	#endregion
}
