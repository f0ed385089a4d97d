namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	
	#region VerpackungenItem class
	
	/// <summary>Represents entity "VerpackungenItem".</summary>
	[Serializable]
	public class VerpackungenItem : EntityItem
	{
		/// <summary>Identifies the field "Verpackung".</summary>
		public const string VerpackungFieldID = "Verpackung";
		/// <summary>Identifies the field "Mandant".</summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>Identifies the field "Bezeichnung".</summary>
		public const string BezeichnungFieldID = "Bezeichnung";
		/// <summary>Identifies the field "GueltigVon".</summary>
		public const string GueltigVonFieldID = "GueltigVon";
		/// <summary>Identifies the field "GueltigBis".</summary>
		public const string GueltigBisFieldID = "GueltigBis";
		/// <summary>Identifies the field "Timestamp".</summary>
		public const string TimestampFieldID = "Timestamp";
		
		#region Constructors
		
		/// <overloads>Initializes a new instance of the <see cref="VerpackungenItem"/> class.</overloads>
		/// <summary>Initializes a new instance of the <see cref="VerpackungenItem"/> class.</summary>
		public VerpackungenItem() : base()
		{
		}
		
		/// <summary>Initializes a new instance of the <see cref="VerpackungenItem"/> class.</summary>
		/// <param name="verpackung">A <see cref="T:String"/> that represents the value of the <see cref="Verpackung"/> associated column.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		public VerpackungenItem(string verpackung, short mandant)
		{
			// The two key fields are written through the field indexer, so the item carries its
			// primary key before any adapter is attached.
			this.Verpackung = verpackung;
			this.Mandant = mandant;
		}
		
		/// <summary>Initializes a new instance of the <see cref="VerpackungenItem"/> class as a copy of another <see cref="VerpackungenItem"/> instance.</summary>
		/// <param name="source">A <see cref="VerpackungenItem"/> object that is the source of initialization.</param>
		public VerpackungenItem(VerpackungenItem source) : base()
		{
			// Copies the field state of the source instance; no adapter is assigned here, so a
			// copy must get one before it can be saved or deleted.
			base.Clone(source);
		}
		
		#endregion
		
		#region Public properties
		
		/// <summary>Gets or sets the value of the associated field "Verpackung".</summary>
		public string Verpackung
		{
			// Key field read with the non-nullable getter, because a key column is expected to
			// always hold a value.
			get { return this.GetString(VerpackungFieldID); }
			set { this[VerpackungFieldID] = value; }
		}
		
		/// <summary>Gets or sets the value of the associated field "Mandant".</summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		
		/// <summary>Gets or sets the value of the associated field "Bezeichnung".</summary>
		public string Bezeichnung
		{
			// The nullable getter lets callers tell an unset description apart from a stored one;
			// the Value property below reads the same field with the non-nullable getter.
			get { return this.GetNullableString(BezeichnungFieldID); }
			set { this[BezeichnungFieldID] = value; }
		}
		
		/// <summary>
		/// Gets the inherent value of the associated field "Bezeichnung".
		/// Used to retrieve an unmodified object state.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string BezeichnungValue
		{
			// Reads the same field as Bezeichnung but through the non-nullable getter, so bindings
			// hidden by the attributes above still get a plain string.
			get { return this.GetString(BezeichnungFieldID); }
		}
		
		/// <summary>Gets or sets the value of the associated field "GueltigVon".</summary>
		public DateTime GueltigVon
		{
			get { return this.GetDateTime(GueltigVonFieldID); }
			set { this[GueltigVonFieldID] = value; }
		}
		
		/// <summary>Gets or sets the value of the associated field "GueltigBis".</summary>
		public DateTime GueltigBis
		{
			get { return this.GetDateTime(GueltigBisFieldID); }
			set { this[GueltigBisFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets the value of the associated field "Timestamp".
		/// Used to retrieve an unmodified object state.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The timestamp bytes travel with the item so the adapter can compare them against the
			// stored row; overwriting them changes which row version the item claims to represent.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		/// <summary>Gets the data type of the business item implemented by this instance.</summary>
		public override System.Type EntityType
		{
			get { return typeof(VerpackungenItem); }
		}
		
		#endregion
		
		#region Create and Fetch methods

		/// <summary>Initializes a new instance of the <see cref="VerpackungenItem"/> class.</summary>
		/// <param name="adapter">The data adapter the instance will have set.</param>
		/// <returns>Returns an object of type <see cref="VerpackungenItem"/>.</returns>
		public static VerpackungenItem Create(IEntityAdapter adapter, string verpackung, short mandant)
		{
			VerpackungenItem item = new VerpackungenItem(verpackung, mandant);
			// The adapter is set after construction; an item built with the plain constructor has
			// none and depends on the caller to assign it.
			item.Adapter = adapter;
			return item;
		}
		
		/// <summary>Initializes a new instance of the <see cref="VerpackungenItem"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="verpackung">A <see cref="T:String"/> that represents the value of the <see cref="Verpackung"/> associated column.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		/// <returns>A <see cref="VerpackungenItem"/> object filled with data or null if no entity can be retrieved.</returns>
		public static VerpackungenItem Fetch(IEntityAdapter adapter, string verpackung, short mandant)
		{
			// Defaults to a non-snapshot read; callers that need the cache snapshot behaviour must
			// use the overload taking the flag.
			return VerpackungenItem.Fetch(adapter, verpackung, mandant, false);
		}
		
		/// <summary>Initializes a new instance of the <see cref="VerpackungenItem"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="verpackung">A <see cref="T:String"/> that represents the value of the <see cref="Verpackung"/> associated column.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		/// <param name="uncommittedSnapshot">A <see cref="T:Boolean"/> that determines if the item returned should be the snapshot from cache 
		/// (if exists) or if the item should act as a snapshot of the cache or the database in order to refresh the cache.</param>
		/// <returns>A <see cref="VerpackungenItem"/> object filled with data or null if no entity can be retrieved.</returns>
		public static VerpackungenItem Fetch(IEntityAdapter adapter, string verpackung, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// The snapshot flag must be set on the parameter list before it is handed to the
			// adapter, since the adapter reads it from there.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// Both key fields are added as clauses; leaving one out would match every packaging
			// with that code across all companies, or every packaging of the company.
			parameters.AddClauseParameter(VerpackungFieldID, verpackung);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			
			return VerpackungenItem.Fetch(adapter, parameters);
		}
		
		/// <summary>Initializes a new instance of the <see cref="VerpackungenItem"/> class using a specified adapter and parameter list.</summary>
		/// <param name="adapter">The data adapter used to fetch the entity.</param>
		/// <param name="parameters">The parameters.</param>
		/// <returns>A <see cref="VerpackungenItem"/> object filled with data or null if no entity can be retrieved.</returns>
		public static VerpackungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The cast assumes the adapter returns this entity type; a missing row yields null as
			// the summary states.
			return (VerpackungenItem)adapter.Fetch<VerpackungenItem>(parameters);
		}

		#endregion
		
		#region Delete methods
		
		/// <summary>Deletes the entity corresponding to the specified primary key from the database.</summary>
		/// <param name="adapter">The data adapter used to do the database operation.</param>
		/// <param name="verpackung">A <see cref="T:String"/> that represents the value of the <see cref="Verpackung"/> associated column.</param>
		/// <param name="mandant">A <see cref="T:Int16"/> that represents the value of the <see cref="Mandant"/> associated field.</param>
		public static bool Delete(IEntityAdapter adapter, string verpackung, short mandant)
		{
			// Only the key is filled in; the delete relies on the key alone and carries no
			// timestamp, so no row-version check can be made from this item.
			VerpackungenItem item = new VerpackungenItem(verpackung, mandant);
			// A failed delete is reported as false rather than thrown, so callers must check the
			// result.
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		#endregion
		
		/// <summary>Updates data that is constrained to keep the consistency of the state of this object or the ones that are connected with it.</summary>
		/// <param name="childEntity">Represents a <see cref="IEntityItem"/> that was updated during a save operation.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		
	}
	
	#endregion
	
}
