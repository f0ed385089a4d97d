using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region StatVKVertreterItem class

	/// <summary>
	/// Implements the EntityItem class for the StatVKVertreter entity.
	/// </summary>
	[Serializable()]
	public class StatVKVertreterItem : EntityItem
	{

		#region Construction
		/// <summary>
		/// Standard constructor.
		/// </summary>
		public StatVKVertreterItem()
		{
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="source">The <see cref="StatVKVertreterItem"/> object from which
		/// data is to be copied.</param>
		public StatVKVertreterItem(StatVKVertreterItem source)
		{
			// Copies all fields of the source, key values included.
			Clone(source);
		}

		/// <summary>
		/// Constructor including key values.
		/// </summary>
		/// <param name="vertreter">The <b>Vertreter</b> value.</param>
		/// <param name="periode">The <b>Periode</b> value.</param>
		/// <param name="mandant">The <b>Mandant</b> value.</param>
		public StatVKVertreterItem(string vertreter, int periode, short mandant)
		{
			// The sales representative totals are keyed by Vertreter, Periode and Mandant.
			this.Vertreter = vertreter;
			this.Periode = periode;
			this.Mandant = mandant;
		}
		#endregion

		#region Public properties

		#region Field IDs

		/// <summary>
		/// Field ID for the <b>Vertreter</b> value.
		/// </summary>
		public const string VertreterFieldID = "Vertreter";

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
		/// Gets or sets the <b>Vertreter</b> value.
		/// </summary>
		public string Vertreter 
		{ 
			// Vertreter is read as a non-null string, while it is nullable on StatVKItem.
			get	{ return GetString(VertreterFieldID); }
			set	{ this[VertreterFieldID] = value; } 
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
			// Totals can be null. The Value accessors turn null into 0.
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
		/// <value><see cref="StatVKVertreter"/> class object type.</value>
		public override Type EntityType
		{
			get	{ return typeof( StatVKVertreterItem ); }
		}
		#endregion

		#region Public methods

		/// <summary>
		/// Constructs a new object of the <see cref="StatVKVertreterItem"/> type using the passed adapter.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that creates the StatVKVertreterItem.</param>
		/// <param name="vertreter">The new item's <b>Vertreter</b> value.</param>
		/// <param name="periode">The new item's <b>Periode</b> value.</param>
		/// <param name="mandant">The new item's <b>Mandant</b> value.</param>

		public static StatVKVertreterItem Create( IEntityAdapter adapter, string vertreter, int periode, short mandant )
		{
			// Returns an unsaved item with the adapter attached and only the key filled in.
			return new StatVKVertreterItem( vertreter, periode, mandant ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a particular <b>StatVKVertreter</b> object through the passed adapter, using the key values as the criteria.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKVertreterItem object.</param>
		/// <param name="vertreter">Values to find <b>Vertreter</b> by.</param>
		/// <param name="periode">Values to find <b>Periode</b> by.</param>
		/// <param name="mandant">Values to find <b>Mandant</b> by.</param>
		public static StatVKVertreterItem Fetch( IEntityAdapter adapter, string vertreter, int periode, short mandant )
		{
			return Fetch(adapter, vertreter, periode, mandant, false);
		}

		/// <summary>
		/// The three key clauses identify a single row per representative and period for the
		/// client.
		/// </summary>
		public static StatVKVertreterItem Fetch( IEntityAdapter adapter, string vertreter, int periode, short mandant, bool uncommittedSnapshot )
		{
			var parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter( VertreterFieldID, vertreter );
			parameters.AddClauseParameter( PeriodeFieldID, periode );
			parameters.AddClauseParameter( MandantFieldID, mandant );

			return Fetch( adapter, parameters );
		}
		public static StatVKVertreterItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<StatVKVertreterItem>( parameters );
		}

		/// <summary>
		/// Deletes a particular <b>StatVKVertreter</b> object through the passed adapter, using the key values as the criteria.
		/// </summary>
		/// <param name="adapter">The IEntityAdapter that fetches the StatVKVertreterItem object.</param>
		/// <param name="vertreter">Values to find <b>Vertreter</b> by.</param>
		/// <param name="periode">Values to find <b>Periode</b> by.</param>
		/// <param name="mandant">Values to find <b>Mandant</b> by.</param>
		public static bool Delete( IEntityAdapter adapter, string vertreter, int periode, short mandant )
		{
			// The key-only item goes straight to TryDelete. A failed delete comes back as false.
			var result = new StatVKVertreterItem( vertreter, periode, mandant );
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
}
