using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region StatVKKundenItem class

	/// <summary>
	/// Implements the EntityItem class for the StatVKKunden entity.
	/// </summary>
	[Serializable()]
	public class StatVKKundenItem : EntityItem
	{

		#region Construction
		/// <summary>
		/// Standard constructor.
		/// </summary>
		public StatVKKundenItem()
		{
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="source">The <see cref="StatVKKundenItem"/> object from which
		/// data is to be copied.</param>
		public StatVKKundenItem(StatVKKundenItem source)
		{
			// Copies every field of the source, key included.
			Clone(source);
		}

		/// <summary>
		/// Constructor including key values.
		/// </summary>
		/// <param name="kunde">The <b>Kunde</b> value.</param>
		/// <param name="periode">The <b>Periode</b> value.</param>
		/// <param name="mandant">The <b>Mandant</b> value.</param>
		public StatVKKundenItem(string kunde, int periode, short mandant)
		{
			// The customer totals are keyed by Kunde, Periode and Mandant.
			this.Kunde = kunde;
			this.Periode = periode;
			this.Mandant = mandant;
		}
		#endregion

		#region Public properties

		#region Field IDs

		/// <summary>
		/// Field ID for the <b>Kunde</b> value.
		/// </summary>
		public const string KundeFieldID = "Kunde";

		/// <summary>
		/// Field ID for the <b>Periode</b> value.
		/// </summary>
		public const string PeriodeFieldID = "Periode";

		/// <summary>
		/// Field ID for the <b>Mandant</b> value.
		/// </summary>
		public const string MandantFieldID = "Mandant";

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
		/// Gets or sets the <b>Kunde</b> value.
		/// </summary>
		public string Kunde 
		{ 
			// Kunde is part of the key and is read as a non-null string.
			get	{ return GetString(KundeFieldID); }
			set	{ this[KundeFieldID] = value; } 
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
		/// Gets or sets the <b>Menge</b> value. (Nullable)
		/// </summary>
		public decimal? Menge 
		{ 
			// A null total means no stored value. MengeValue returns 0 in its place.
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
			get	{ return GetBytes(TimestampFieldID); }
			set	{ this[TimestampFieldID] = value; } 
		}
		#endregion
		#endregion

		#region Public overridden properties

		/// <summary>
		/// Gets the type of the data access entity object for this EntityItem class.
		/// </summary>
		/// <value><see cref="StatVKKunden"/> class object type.</value>
		public override Type EntityType
		{
			get	{ return typeof( StatVKKundenItem ); }
		}
		#endregion

		#region Public methods

		/// <summary>
		/// Constructs a new object of the <see cref="StatVKKundenItem"/> type using the passed adapter.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that creates the StatVKKundenItem.</param>
		/// <param name="kunde">The new item's <b>Kunde</b> value.</param>
		/// <param name="periode">The new item's <b>Periode</b> value.</param>
		/// <param name="mandant">The new item's <b>Mandant</b> value.</param>

		public static StatVKKundenItem Create( IEntityAdapter adapter, string kunde, int periode, short mandant )
		{
			// Creates an unsaved item bound to the adapter, with only the key set.
			return new StatVKKundenItem( kunde, periode, mandant ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a particular <b>StatVKKunden</b> object through the passed adapter, using the key values as the criteria.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKKundenItem object.</param>
		/// <param name="kunde">Values to find <b>Kunde</b> by.</param>
		/// <param name="periode">Values to find <b>Periode</b> by.</param>
		/// <param name="mandant">Values to find <b>Mandant</b> by.</param>
		public static StatVKKundenItem Fetch( IEntityAdapter adapter, string kunde, int periode, short mandant )
		{
			// Passes false, so the read does not ask for an uncommitted snapshot.
			return Fetch(adapter, kunde, periode, mandant, false);
		}

		/// <summary>
		/// All three key clauses together select a single customer-period row.
		/// </summary>
		public static StatVKKundenItem Fetch( IEntityAdapter adapter, string kunde, int periode, short mandant, bool uncommittedSnapshot )
		{
			var parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter( KundeFieldID, kunde );
			parameters.AddClauseParameter( PeriodeFieldID, periode );
			parameters.AddClauseParameter( MandantFieldID, mandant );

			return Fetch( adapter, parameters );
		}
		public static StatVKKundenItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<StatVKKundenItem>( parameters );
		}

		/// <summary>
		/// Deletes a particular <b>StatVKKunden</b> object through the passed adapter, using the key values as the criteria.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKKundenItem object.</param>
		/// <param name="kunde">Values to find <b>Kunde</b> by.</param>
		/// <param name="periode">Values to find <b>Periode</b> by.</param>
		/// <param name="mandant">Values to find <b>Mandant</b> by.</param>
		public static bool Delete( IEntityAdapter adapter, string kunde, int periode, short mandant )
		{
			// Builds a key-only item for TryDelete and reports success as a bool without throwing.
			var result = new StatVKKundenItem( kunde, periode, mandant );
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

	#region StatVKKundenSet class

	/// <summary>
	/// Implements the EntitySet&lt;T&gt; class for the StatVKKundenItem, which is the EntityItem class for StatVKKunden entity.
	/// object, which manages a collection of StatVKKundenItem objects.
	/// </summary>
	[Serializable()]
	public class StatVKKundenSet : EntitySet<StatVKKundenItem>
	{
		#region Construction
		/// <summary>
		/// Constructor.
		/// </summary>
		public StatVKKundenSet()
		{
		}
		#endregion

		#region Public overridden properties
		/// <summary>
		/// Gets the type of the data access entity object for this EntityItem class.
		/// </summary>
		public override Type EntityType
		{
			get	{ return typeof( StatVKKundenItem ); }
		}
		#endregion

		#region Public methods
		/// <summary>
		/// Fetches all <b>StatVKKunden</b> objects through the passed adapter, using the specified
		/// parameters as search conditions.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKKundenSet object.</param>
		/// <param name="mandant">Values to search <b>Mandant</b> by.</param>
		/// <returns>The newly fetched object.</returns>

		public static StatVKKundenSet Fetch( IEntityAdapter adapter, short mandant )
		{
			// The only filter is the client, so every period is loaded.
			return Fetch(adapter, mandant, false);
		}
		public static StatVKKundenSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
			var parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
			// This uses a literal field name that must stay in step with
			// StatVKKundenItem.MandantFieldID.
			parameters.AddClauseParameter( "Mandant", mandant );

			return Fetch( adapter, parameters );
		}
		public static StatVKKundenSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<StatVKKundenSet>( parameters );
		}

		/// <summary>
		/// Locates an item matching the supplied parameters (<see cref="EntitySet{T}.FindFirst(PredicatePropertyCollection, bool)"/>).
		/// </summary>
		/// <param name="kunde">1. FieldValue</param>
		/// <param name="periode">2. FieldValue</param>
		/// <param name="mandant">3. FieldValue</param>
		public StatVKKundenItem FindItem(string kunde, int periode, short mandant)
		{
			// The parameters are compared in order to Kunde, Periode and Mandant among the loaded
			// items only.
			var predicates = new PredicatePropertyCollection();
			predicates.AddEquals( StatVKKundenItem.KundeFieldID, kunde );
			predicates.AddEquals( StatVKKundenItem.PeriodeFieldID, periode );
			predicates.AddEquals( StatVKKundenItem.MandantFieldID, mandant );

			return FindFirst(predicates);
		}
		#endregion
	}
	#endregion
}
