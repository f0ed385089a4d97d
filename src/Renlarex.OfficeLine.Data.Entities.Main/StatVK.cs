using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region StatVKItem class

	/// <summary>
	/// Implements the EntityItem class for the StatVK entity.
	/// </summary>
	[Serializable()]
	public class StatVKItem : EntityItem
	{

		#region Construction
		/// <summary>
		/// Standard constructor.
		/// </summary>
		public StatVKItem()
		{
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="source">The <see cref="StatVKItem"/> object from which
		/// data is to be copied.</param>
		public StatVKItem(StatVKItem source)
		{
			// Copies all fields of the source, including BelPosId, BelPosStId and Mandant, so the
			// copy has the same key.
			Clone(source);
		}

		/// <summary>
		/// Constructor including key values.
		/// </summary>
		/// <param name="belPosId">The <b>BelPosId</b> value.</param>
		/// <param name="belPosStId">The <b>BelPosStId</b> value.</param>
		/// <param name="mandant">The <b>Mandant</b> value.</param>
		public StatVKItem(int belPosId, int belPosStId, short mandant)
		{
			// The key for a single statistic line is BelPosId, BelPosStId and Mandant. Periode,
			// Artikel and the other dimensions are ordinary fields that can be null.
			this.BelPosId = belPosId;
			this.BelPosStId = belPosStId;
			this.Mandant = mandant;
		}
		#endregion

		#region Public properties

		#region Field IDs

		/// <summary>
		/// Field ID for the <b>BelPosId</b> value.
		/// </summary>
		public const string BelPosIdFieldID = "BelPosId";

		/// <summary>
		/// Field ID for the <b>BelPosStId</b> value.
		/// </summary>
		public const string BelPosStIdFieldID = "BelPosStId";

		/// <summary>
		/// Field ID for the <b>Mandant</b> value.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Field ID for the <b>Periode</b> value.
		/// </summary>
		public const string PeriodeFieldID = "Periode";

		/// <summary>
		/// Field ID for the <b>Artikel</b> value.
		/// </summary>
		public const string ArtikelFieldID = "Artikel";

		/// <summary>
		/// Field ID for the <b>AuspraegungID</b> value.
		/// </summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>
		/// Field ID for the <b>Kunde</b> value.
		/// </summary>
		public const string KundeFieldID = "Kunde";

		/// <summary>
		/// Field ID for the <b>Vertreter</b> value.
		/// </summary>
		public const string VertreterFieldID = "Vertreter";

		/// <summary>
		/// Field ID for the <b>Artikelgruppe</b> value.
		/// </summary>
		public const string ArtikelgruppeFieldID = "Artikelgruppe";

		/// <summary>
		/// Field ID for the <b>Kundengruppe</b> value.
		/// </summary>
		public const string KundengruppeFieldID = "Kundengruppe";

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
		/// Field ID for the <b>Hauptartikelgruppe</b> value.
		/// </summary>
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";

		/// <summary>
		/// Field ID for the <b>Vaterartikelgruppe</b> value.
		/// </summary>
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";

		/// <summary>
		/// Field ID for the <b>Timestamp</b> value.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Field values

		/// <summary>
		/// Gets or sets the <b>BelPosId</b> value.
		/// </summary>
		public int BelPosId 
		{ 
			get	{ return GetInt32(BelPosIdFieldID); }
			set	{ this[BelPosIdFieldID] = value; } 
		}

		/// <summary>
		/// Gets or sets the <b>BelPosStId</b> value.
		/// </summary>
		public int BelPosStId 
		{ 
			get	{ return GetInt32(BelPosStIdFieldID); }
			set	{ this[BelPosStIdFieldID] = value; } 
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
		/// Gets or sets the <b>Periode</b> value. (Nullable)
		/// </summary>
		public int? Periode 
		{ 
			// Unlike the totals classes, Periode is nullable here. PeriodeValue gives 0 for a
			// missing period, so a check on 0 cannot tell a null period from a real period 0.
			get	{ return GetNullableInt32(PeriodeFieldID); }
			set	{ this[PeriodeFieldID] = value; } 
		}

		/// <summary>
		/// Gets the <b>Periode</b> value or, if that is null, 0. (Not Nullable)
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int PeriodeValue { get { return GetInt32(PeriodeFieldID); } }

		/// <summary>
		/// Gets or sets the <b>Artikel</b> value. (Nullable)
		/// </summary>
		public string Artikel 
		{ 
			// Artikel may be null on a line. ArtikelValue returns an empty string in that case, so
			// the two accessors differ for missing articles.
			get	{ return GetNullableString(ArtikelFieldID); }
			set	{ this[ArtikelFieldID] = value; } 
		}

		/// <summary>
		/// Gets the <b>Artikel</b> value or, if that is null, an empty string. (Not Nullable)
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ArtikelValue { get { return GetString(ArtikelFieldID); } }

		/// <summary>
		/// Gets or sets the <b>AuspraegungID</b> value. (Nullable)
		/// </summary>
		public int? AuspraegungID 
		{ 
			// AuspraegungID is nullable on a single line, while it is part of the required key in
			// StatVKArtikelItem. AuspraegungIDValue gives 0 when it is null.
			get	{ return GetNullableInt32(AuspraegungIDFieldID); }
			set	{ this[AuspraegungIDFieldID] = value; } 
		}

		/// <summary>
		/// Gets the <b>AuspraegungID</b> value or, if that is null, 0. (Not Nullable)
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int AuspraegungIDValue { get { return GetInt32(AuspraegungIDFieldID); } }

		/// <summary>
		/// Gets or sets the <b>Kunde</b> value. (Nullable)
		/// </summary>
		public string Kunde 
		{ 
			// Kunde, Vertreter, Artikelgruppe and Kundengruppe all come in the same pair: a
			// nullable accessor, and a Value accessor that falls back to an empty string.
			get	{ return GetNullableString(KundeFieldID); }
			set	{ this[KundeFieldID] = value; } 
		}

		/// <summary>
		/// Gets the <b>Kunde</b> value or, if that is null, an empty string. (Not Nullable)
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KundeValue { get { return GetString(KundeFieldID); } }

		/// <summary>
		/// Gets or sets the <b>Vertreter</b> value. (Nullable)
		/// </summary>
		public string Vertreter 
		{ 
			get	{ return GetNullableString(VertreterFieldID); }
			set	{ this[VertreterFieldID] = value; } 
		}

		/// <summary>
		/// Gets the <b>Vertreter</b> value or, if that is null, an empty string. (Not Nullable)
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VertreterValue { get { return GetString(VertreterFieldID); } }

		/// <summary>
		/// Gets or sets the <b>Artikelgruppe</b> value. (Nullable)
		/// </summary>
		public string Artikelgruppe 
		{ 
			get	{ return GetNullableString(ArtikelgruppeFieldID); }
			set	{ this[ArtikelgruppeFieldID] = value; } 
		}

		/// <summary>
		/// Gets the <b>Artikelgruppe</b> value or, if that is null, an empty string. (Not Nullable)
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ArtikelgruppeValue { get { return GetString(ArtikelgruppeFieldID); } }

		/// <summary>
		/// Gets or sets the <b>Kundengruppe</b> value. (Nullable)
		/// </summary>
		public string Kundengruppe 
		{ 
			get	{ return GetNullableString(KundengruppeFieldID); }
			set	{ this[KundengruppeFieldID] = value; } 
		}

		/// <summary>
		/// Gets the <b>Kundengruppe</b> value or, if that is null, an empty string. (Not Nullable)
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KundengruppeValue { get { return GetString(KundengruppeFieldID); } }

		/// <summary>
		/// Gets or sets the <b>Menge</b> value. (Nullable)
		/// </summary>
		public decimal? Menge 
		{ 
			// The amount fields are nullable decimals. MengeValue, UmsatzValue and RoherloesValue
			// turn null into 0 for sums.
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
		/// Gets or sets the <b>Hauptartikelgruppe</b> value. (Nullable)
		/// </summary>
		public string Hauptartikelgruppe 
		{ 
			// Hauptartikelgruppe and Vaterartikelgruppe are stored as separate nullable strings on
			// the line, next to Artikelgruppe.
			get	{ return GetNullableString(HauptartikelgruppeFieldID); }
			set	{ this[HauptartikelgruppeFieldID] = value; } 
		}

		/// <summary>
		/// Gets the <b>Hauptartikelgruppe</b> value or, if that is null, an empty string. (Not Nullable)
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string HauptartikelgruppeValue { get { return GetString(HauptartikelgruppeFieldID); } }

		/// <summary>
		/// Gets or sets the <b>Vaterartikelgruppe</b> value. (Nullable)
		/// </summary>
		public string Vaterartikelgruppe 
		{ 
			get	{ return GetNullableString(VaterartikelgruppeFieldID); }
			set	{ this[VaterartikelgruppeFieldID] = value; } 
		}

		/// <summary>
		/// Gets the <b>Vaterartikelgruppe</b> value or, if that is null, an empty string. (Not Nullable)
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VaterartikelgruppeValue { get { return GetString(VaterartikelgruppeFieldID); } }

		/// <summary>
		/// Gets or sets the <b>Timestamp</b> value.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp 
		{ 
			// Timestamp is not part of the key, and no method in this file sets it.
			get	{ return GetBytes(TimestampFieldID); }
			set	{ this[TimestampFieldID] = value; } 
		}
		#endregion
		#endregion

		#region Public overridden properties

		/// <summary>
		/// Gets the type of the data access entity object for this EntityItem class.
		/// </summary>
		/// <value><see cref="StatVK"/> class object type.</value>
		public override Type EntityType
		{
			get	{ return typeof( StatVKItem ); }
		}
		#endregion

		#region Public methods

		/// <summary>
		/// Constructs a new object of the <see cref="StatVKItem"/> type using the passed adapter.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that creates the StatVKItem.</param>
		/// <param name="belPosId">The new item's <b>BelPosId</b> value.</param>
		/// <param name="belPosStId">The new item's <b>BelPosStId</b> value.</param>
		/// <param name="mandant">The new item's <b>Mandant</b> value.</param>

		public static StatVKItem Create( IEntityAdapter adapter, int belPosId, int belPosStId, short mandant )
		{
			// Only the three key fields and the adapter are set. Every dimension and amount stays
			// unset, and the nullable getters then return null.
			return new StatVKItem( belPosId, belPosStId, mandant ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a particular <b>StatVK</b> object through the passed adapter, using the key values as the criteria.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKItem object.</param>
		/// <param name="belPosId">Values to find <b>BelPosId</b> by.</param>
		/// <param name="belPosStId">Values to find <b>BelPosStId</b> by.</param>
		/// <param name="mandant">Values to find <b>Mandant</b> by.</param>
		public static StatVKItem Fetch( IEntityAdapter adapter, int belPosId, int belPosStId, short mandant )
		{
			return Fetch(adapter, belPosId, belPosStId, mandant, false);
		}

		/// <summary>
		/// All three key clauses are needed. BelPosId alone can match several lines that differ
		/// only in BelPosStId.
		/// </summary>
		public static StatVKItem Fetch( IEntityAdapter adapter, int belPosId, int belPosStId, short mandant, bool uncommittedSnapshot )
		{
			// The flag is passed through as given. The overload without it always passes false.
			var parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter( BelPosIdFieldID, belPosId );
			parameters.AddClauseParameter( BelPosStIdFieldID, belPosStId );
			parameters.AddClauseParameter( MandantFieldID, mandant );

			return Fetch( adapter, parameters );
		}
		public static StatVKItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<StatVKItem>( parameters );
		}

		/// <summary>
		/// Deletes a particular <b>StatVK</b> object through the passed adapter, using the key values as the criteria.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKItem object.</param>
		/// <param name="belPosId">Values to find <b>BelPosId</b> by.</param>
		/// <param name="belPosStId">Values to find <b>BelPosStId</b> by.</param>
		/// <param name="mandant">Values to find <b>Mandant</b> by.</param>
		public static bool Delete( IEntityAdapter adapter, int belPosId, int belPosStId, short mandant )
		{
			// The delete item carries only BelPosId, BelPosStId and Mandant. TryDelete's result is
			// turned into a bool, so failures are not thrown.
			var result = new StatVKItem( belPosId, belPosStId, mandant );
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

	#region StatVKSet class

	/// <summary>
	/// Implements the EntitySet&lt;T&gt; class for the StatVKItem, which is the EntityItem class for StatVK entity.
	/// object, which manages a collection of StatVKItem objects.
	/// </summary>
	[Serializable()]
	public class StatVKSet : EntitySet<StatVKItem>
	{
		#region Construction
		/// <summary>
		/// Constructor.
		/// </summary>
		public StatVKSet()
		{
		}
		#endregion

		#region Public overridden properties
		/// <summary>
		/// Gets the type of the data access entity object for this EntityItem class.
		/// </summary>
		public override Type EntityType
		{
			get	{ return typeof( StatVKItem ); }
		}
		#endregion

		#region Public methods
		/// <summary>
		/// Fetches all <b>StatVK</b> objects through the passed adapter, using the specified
		/// parameters as search conditions.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKSet object.</param>
		/// <param name="mandant">Values to search <b>Mandant</b> by.</param>
		/// <returns>The newly fetched object.</returns>

		public static StatVKSet Fetch( IEntityAdapter adapter, short mandant )
		{
			// Loads all statistic lines of the client with no period filter, which can be the
			// largest set in these classes.
			return Fetch(adapter, mandant, false);
		}
		public static StatVKSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
			var parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
			// This uses a literal field name and must stay equal to StatVKItem.MandantFieldID.
			parameters.AddClauseParameter( "Mandant", mandant );

			return Fetch( adapter, parameters );
		}
		public static StatVKSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<StatVKSet>( parameters );
		}

		/// <summary>
		/// Locates an item matching the supplied parameters (<see cref="EntitySet{T}.FindFirst(PredicatePropertyCollection, bool)"/>).
		/// </summary>
		/// <param name="belPosId">Value to compare to the <b>BelPosId</b> value.</param>
		/// <param name="belPosStId">Value to compare to the <b>BelPosStId</b> value.</param>
		/// <param name="mandant">Value to compare to the <b>Mandant</b> value.</param>
		public StatVKItem FindItem(int belPosId, int belPosStId, short mandant)
		{
			// Matches loaded items on all three key fields and returns the first match. It never
			// goes to the database.
			var predicates = new PredicatePropertyCollection();
			predicates.AddEquals( StatVKItem.BelPosIdFieldID, belPosId );
			predicates.AddEquals( StatVKItem.BelPosStIdFieldID, belPosStId );
			predicates.AddEquals( StatVKItem.MandantFieldID, mandant );

			return FindFirst(predicates);
		}
		#endregion
	}
	#endregion
}
