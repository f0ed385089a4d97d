using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region StatVKKundenGruppenItem class

	/// <summary>
	/// Implements the EntityItem class for the StatVKKundenGruppen entity.
	/// </summary>
	[Serializable()]
	public class StatVKKundenGruppenItem : EntityItem
	{

		#region Construction
		/// <summary>
		/// Standard constructor.
		/// </summary>
		public StatVKKundenGruppenItem()
		{
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="source">The <see cref="StatVKKundenGruppenItem"/> object from which
		/// data is to be copied.</param>
		public StatVKKundenGruppenItem(StatVKKundenGruppenItem source)
		{
			// Copies all fields of the source, key values included.
			Clone(source);
		}

		/// <summary>
		/// Constructor including key values.
		/// </summary>
		/// <param name="kundengruppe">The <b>Kundengruppe</b> value.</param>
		/// <param name="periode">The <b>Periode</b> value.</param>
		/// <param name="mandant">The <b>Mandant</b> value.</param>
		public StatVKKundenGruppenItem(string kundengruppe, int periode, short mandant)
		{
			// The customer-group totals are keyed by Kundengruppe, Periode and Mandant. There is
			// one row per group, period and client.
			this.Kundengruppe = kundengruppe;
			this.Periode = periode;
			this.Mandant = mandant;
		}
		#endregion

		#region Public properties

		#region Field IDs

		/// <summary>
		/// Field ID for the <b>Kundengruppe</b> value.
		/// </summary>
		public const string KundengruppeFieldID = "Kundengruppe";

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
		/// Gets or sets the <b>Kundengruppe</b> value.
		/// </summary>
		public string Kundengruppe 
		{ 
			// The group key is read as a non-null string, while Kundengruppe on StatVKItem is
			// nullable.
			get	{ return GetString(KundengruppeFieldID); }
			set	{ this[KundengruppeFieldID] = value; } 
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
			// The totals are nullable. Use MengeValue, UmsatzValue and RoherloesValue when null
			// should count as 0.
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
		/// <value><see cref="StatVKKundenGruppen"/> class object type.</value>
		public override Type EntityType
		{
			get	{ return typeof( StatVKKundenGruppenItem ); }
		}
		#endregion

		#region Public methods

		/// <summary>
		/// Constructs a new object of the <see cref="StatVKKundenGruppenItem"/> type using the passed adapter.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that creates the StatVKKundenGruppenItem.</param>
		/// <param name="kundengruppe">The new item's <b>Kundengruppe</b> value.</param>
		/// <param name="periode">The new item's <b>Periode</b> value.</param>
		/// <param name="mandant">The new item's <b>Mandant</b> value.</param>

		public static StatVKKundenGruppenItem Create( IEntityAdapter adapter, string kundengruppe, int periode, short mandant )
		{
			// The adapter is set after the key values are assigned. The amounts stay unset until
			// the caller fills them in.
			return new StatVKKundenGruppenItem( kundengruppe, periode, mandant ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a particular <b>StatVKKundenGruppen</b> object through the passed adapter, using the key values as the criteria.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKKundenGruppenItem object.</param>
		/// <param name="kundengruppe">Values to find <b>Kundengruppe</b> by.</param>
		/// <param name="periode">Values to find <b>Periode</b> by.</param>
		/// <param name="mandant">Values to find <b>Mandant</b> by.</param>
		public static StatVKKundenGruppenItem Fetch( IEntityAdapter adapter, string kundengruppe, int periode, short mandant )
		{
			// Defaults to a read without an uncommitted snapshot.
			return Fetch(adapter, kundengruppe, periode, mandant, false);
		}

		/// <summary>
		/// Clauses are added for each of the three key fields, so at most one row should match.
		/// </summary>
		public static StatVKKundenGruppenItem Fetch( IEntityAdapter adapter, string kundengruppe, int periode, short mandant, bool uncommittedSnapshot )
		{
			var parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter( KundengruppeFieldID, kundengruppe );
			parameters.AddClauseParameter( PeriodeFieldID, periode );
			parameters.AddClauseParameter( MandantFieldID, mandant );

			return Fetch( adapter, parameters );
		}
		public static StatVKKundenGruppenItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<StatVKKundenGruppenItem>( parameters );
		}

		/// <summary>
		/// Deletes a particular <b>StatVKKundenGruppen</b> object through the passed adapter, using the key values as the criteria.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKKundenGruppenItem object.</param>
		/// <param name="kundengruppe">Values to find <b>Kundengruppe</b> by.</param>
		/// <param name="periode">Values to find <b>Periode</b> by.</param>
		/// <param name="mandant">Values to find <b>Mandant</b> by.</param>
		public static bool Delete( IEntityAdapter adapter, string kundengruppe, int periode, short mandant )
		{
			// Deletes by key without fetching the row first. The return value is the only sign of
			// whether it worked.
			var result = new StatVKKundenGruppenItem( kundengruppe, periode, mandant );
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

	#region StatVKKundenGruppenSet class

	/// <summary>
	/// Implements the EntitySet&lt;T&gt; class for the StatVKKundenGruppenItem, which is the EntityItem class for StatVKKundenGruppen entity.
	/// object, which manages a collection of StatVKKundenGruppenItem objects.
	/// </summary>
	[Serializable()]
	public class StatVKKundenGruppenSet : EntitySet<StatVKKundenGruppenItem>
	{
		#region Construction
		/// <summary>
		/// Constructor.
		/// </summary>
		public StatVKKundenGruppenSet()
		{
		}
		#endregion

		#region Public overridden properties
		/// <summary>
		/// Gets the type of the data access entity object for this EntityItem class.
		/// </summary>
		public override Type EntityType
		{
			get	{ return typeof( StatVKKundenGruppenItem ); }
		}
		#endregion

		#region Public methods
		/// <summary>
		/// Fetches all <b>StatVKKundenGruppen</b> objects through the passed adapter, using the specified
		/// parameters as search conditions.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKKundenGruppenSet object.</param>
		/// <param name="mandant">Values to search <b>Mandant</b> by.</param>
		/// <returns>The newly fetched object.</returns>

		public static StatVKKundenGruppenSet Fetch( IEntityAdapter adapter, short mandant )
		{
			// Loads every customer-group total of the client for all periods.
			return Fetch(adapter, mandant, false);
		}
		public static StatVKKundenGruppenSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
			var parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
			// This uses a literal field name, which must match
			// StatVKKundenGruppenItem.MandantFieldID.
			parameters.AddClauseParameter( "Mandant", mandant );

			return Fetch( adapter, parameters );
		}
		public static StatVKKundenGruppenSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<StatVKKundenGruppenSet>( parameters );
		}

		/// <summary>
		/// Locates an item matching the supplied parameters (<see cref="EntitySet{T}.FindFirst(PredicatePropertyCollection, bool)"/>).
		/// </summary>
		/// <param name="kundengruppe">Value to compare to the <b>Kundengruppe</b> value.</param>
		/// <param name="periode">Value to compare to the <b>Periode</b> value.</param>
		/// <param name="mandant">Value to compare to the <b>Mandant</b> value.</param>
		public StatVKKundenGruppenItem FindItem(string kundengruppe, int periode, short mandant)
		{
			// Searches only the items in memory, comparing all three key fields for equality.
			var predicates = new PredicatePropertyCollection();
			predicates.AddEquals( StatVKKundenGruppenItem.KundengruppeFieldID, kundengruppe );
			predicates.AddEquals( StatVKKundenGruppenItem.PeriodeFieldID, periode );
			predicates.AddEquals( StatVKKundenGruppenItem.MandantFieldID, mandant );

			return FindFirst(predicates);
		}
		#endregion
	}
	#endregion
}
