using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents the properties and data of an entity of the MWMahnungenSet Entity.
	/// </summary>
	[Serializable]
	public class MWMahnungenItem : EntityItem
	{
		#region Contructors
		/// <summary>
		/// Creates a new instance of the MWMahnungenItem class.
		/// </summary>
		public MWMahnungenItem() : base()
		{
		}

		/// <summary>
		/// Creates a new instance of the MWMahnungenItem class. From the passed in primary key.
		/// </summary>
		/// <param name="tANMahnung">instance value of TANMahnung for this entity.</param>
		/// <param name="mandant">instance value of Mandant for this entity.</param>
		public MWMahnungenItem(int tANMahnung, short mandant)
		{
			// The key pair TANMahnung and Mandant identifies the letter, so both must be set
			// before a Fetch, Delete or child query can find it.
			this.TANMahnung = tANMahnung;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Sets a new independent instance of MWMahnungenItem with a copy of the values from the passed in instance.
		/// </summary>
		public MWMahnungenItem(MWMahnungenItem source) : base()
		{
			// Clone copies every field of the source, the primary key included, so the copy starts
			// as a duplicate of the source's key.
			this.Clone(source);
			// The key is then reset to 0, so saving the copy cannot overwrite the source row; the
			// Mandant value is kept.
			this.TANMahnung = 0;
		}
		#endregion
	
		#region "Properties"
		#region TANMahnung
		/// <summary>
		///This property access to the instance value of TANMahnung.
		/// </summary>
		public int TANMahnung {
			get
			{
				return this.GetInt32(MWMahnungenItem.TANMahnungFieldID);
			}
			set
			{
				this[MWMahnungenItem.TANMahnungFieldID] = value;
			}
		}
		#endregion
		
		#region Mandant
		/// <summary>
		///This property access to the instance value of Mandant.
		/// </summary>
		public short Mandant {
			get
			{
				return this.GetInt16(MWMahnungenItem.MandantFieldID);
			}
			set
			{
				this[MWMahnungenItem.MandantFieldID] = value;
			}
		}
		#endregion
		
		#region TANStapeltext
		/// <summary>
		///This property access to the instance value of TANStapeltext.
		/// </summary>
		public int TANStapeltext {
			get
			{
				return this.GetInt32(MWMahnungenItem.TANStapeltextFieldID);
			}
			set
			{
				this[MWMahnungenItem.TANStapeltextFieldID] = value;
			}
		}
		#endregion
		
		#region TANMahnstapel
		/// <summary>
		///This property access to the instance value of TANMahnstapel.
		/// </summary>
		public int TANMahnstapel {
			get
			{
				return this.GetInt32(MWMahnungenItem.TANMahnstapelFieldID);
			}
			set
			{
				this[MWMahnungenItem.TANMahnstapelFieldID] = value;
			}
		}
		#endregion
		
		#region Wkz
		/// <summary>
		///This property access to the instance value of Wkz.
		/// </summary>
		public string Wkz {
			get
			{
				return this.GetString(MWMahnungenItem.WkzFieldID);
			}
			set
			{
				this[MWMahnungenItem.WkzFieldID] = value;
			}
		}
		#endregion
		
		#region Adresse
		/// <summary>
		///This property access to the instance value of Adresse.
		/// </summary>
		public int Adresse {
			get
			{
				return this.GetInt32(MWMahnungenItem.AdresseFieldID);
			}
			set
			{
				this[MWMahnungenItem.AdresseFieldID] = value;
			}
		}
		#endregion
		
		#region Anschrift
		/// <summary>
		///This property access to the instance value of Anschrift.
		/// </summary>
		public string Anschrift {
			get
			{
				// Returns null when the column holds no value; AnschriftValue reads the same field
				// through GetString instead.
				return this.GetNullableString(MWMahnungenItem.AnschriftFieldID);
			}
			set
			{
				this[MWMahnungenItem.AnschriftFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Anschrift.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string AnschriftValue {
			get
			{
				// Use this when a plain string is needed rather than a possible null.
				return this.GetString(MWMahnungenItem.AnschriftFieldID);
			}
		}
		#endregion
		
		#region Absender
		/// <summary>
		///This property access to the instance value of Absender.
		/// </summary>
		public string Absender {
			get
			{
				return this.GetNullableString(MWMahnungenItem.AbsenderFieldID);
			}
			set
			{
				this[MWMahnungenItem.AbsenderFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Absender.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string AbsenderValue {
			get
			{
				return this.GetString(MWMahnungenItem.AbsenderFieldID);
			}
		}
		#endregion
		
		#region Ansprache
		/// <summary>
		///This property access to the instance value of Ansprache.
		/// </summary>
		public string Ansprache {
			get
			{
				return this.GetNullableString(MWMahnungenItem.AnspracheFieldID);
			}
			set
			{
				this[MWMahnungenItem.AnspracheFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Ansprache.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string AnspracheValue {
			get
			{
				return this.GetString(MWMahnungenItem.AnspracheFieldID);
			}
		}
		#endregion
		
		#region Mahngebuehren
		/// <summary>
		///This property access to the instance value of Mahngebuehren.
		/// </summary>
		public decimal? Mahngebuehren {
			get
			{
				// Null means no fee was stored, which is distinct from a fee of 0;
				// MahngebuehrenValue reads the same field without the null.
				return this.GetNullableDecimal(MWMahnungenItem.MahngebuehrenFieldID);
			}
			set
			{
				this[MWMahnungenItem.MahngebuehrenFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Mahngebuehren.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal MahngebuehrenValue {
			get
			{
				// Reads through GetDecimal, so callers get a plain decimal where Mahngebuehren
				// would give null.
				return this.GetDecimal(MWMahnungenItem.MahngebuehrenFieldID);
			}
		}
		#endregion
		
		#region Mahnstufe
		/// <summary>
		///This property access to the instance value of Mahnstufe.
		/// </summary>
		public short Mahnstufe {
			get
			{
				return this.GetInt16(MWMahnungenItem.MahnstufeFieldID);
			}
			set
			{
				this[MWMahnungenItem.MahnstufeFieldID] = value;
			}
		}
		#endregion
		
		#region SumVerzugszinsen
		/// <summary>
		///This property access to the instance value of SumVerzugszinsen.
		/// </summary>
		public decimal? SumVerzugszinsen {
			get
			{
				// Null means no interest sum was stored, not that the sum is zero.
				return this.GetNullableDecimal(MWMahnungenItem.SumVerzugszinsenFieldID);
			}
			set
			{
				this[MWMahnungenItem.SumVerzugszinsenFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of SumVerzugszinsen.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal SumVerzugszinsenValue {
			get
			{
				return this.GetDecimal(MWMahnungenItem.SumVerzugszinsenFieldID);
			}
		}
		#endregion
		
		#region SumZahlung
		/// <summary>
		///This property access to the instance value of SumZahlung.
		/// </summary>
		public decimal? SumZahlung {
			get
			{
				// Null means no payment sum was stored; SumZahlungValue reads the same field as a
				// plain decimal.
				return this.GetNullableDecimal(MWMahnungenItem.SumZahlungFieldID);
			}
			set
			{
				this[MWMahnungenItem.SumZahlungFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of SumZahlung.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal SumZahlungValue {
			get
			{
				return this.GetDecimal(MWMahnungenItem.SumZahlungFieldID);
			}
		}
		#endregion
		
		#region SumRechnung
		/// <summary>
		///This property access to the instance value of SumRechnung.
		/// </summary>
		public decimal? SumRechnung {
			get
			{
				// Null means no invoice sum was stored; SumRechnungValue reads the same field as a
				// plain decimal.
				return this.GetNullableDecimal(MWMahnungenItem.SumRechnungFieldID);
			}
			set
			{
				this[MWMahnungenItem.SumRechnungFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of SumRechnung.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public decimal SumRechnungValue {
			get
			{
				return this.GetDecimal(MWMahnungenItem.SumRechnungFieldID);
			}
		}
		#endregion
		
		#region Timestamp
		/// <summary>
		///This property access to the instance value of Timestamp.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public byte[] Timestamp {
			get
			{
				// The row version read from the database; it is hidden from data binding and
				// property grids because it is not meant to be edited.
				return this.GetBytes(MWMahnungenItem.TimestampFieldID);
			}
			set
			{
				this[MWMahnungenItem.TimestampFieldID] = value;
			}
		}
		#endregion
		#endregion
	
		#region "Methods"
	
		/// <summary>
		/// Returns the the type of this item.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(Renlarex.OfficeLine.Data.Entities.Main.MWMahnungenItem);
			}
		}
		
		#region Relationship Properties

		/// <summary>
		/// Access to a set of all related MWPositionenItem child entities.
		/// </summary>
		[TypeContainedAttribute(typeof(MWPositionenItem))]
		public MWPositionenSet RelatedMWPositionen
		{
			// The child set is loaded once and then cached in the Container, so later reads return
			// the same set, including any unsaved changes made to it.
			get {
				// A null result means nothing has been cached under this name yet, not that there
				// are no line items.
				MWPositionenSet children = (MWPositionenSet)this.Container.GetChild("RelatedMWPositionen");
				if (children == null)
				{
					children = GetRelatedMWPositionen();
					// The Parent link lets UpdateConstrainedData copy this letter's key into line
					// items that are added to the set.
					children.Parent = this;
					// The cache key must match the string used in GetChild above, or every read
					// would fetch again.
					this.Container.AddChild("RelatedMWPositionen", children);
				}
				return children;
			}
		}
		#endregion
	
	
	
		#region "Static Methods"
		
		/// <summary>
		/// Creates a new instance of MWMahnungenItem with the specified primary keys and 
		/// associates this instance with the data of the underlying data base.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="tANMahnung">The value of TANMahnung for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <returns>The newly created MWMahnungenItem instance.</returns>
		public static MWMahnungenItem Create(IEntityAdapter adapter, int tANMahnung, short mandant)
		{
			// The item is only built in memory with its key and adapter; no database row exists
			// until it is saved.
			return new MWMahnungenItem(tANMahnung, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Tries to load the specified primary keys and sets its members with all needed 
		/// entity data for the MWMahnungenSet entity.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="tANMahnung">The value of TANMahnung for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <returns>The newly created and loaded MWMahnungenItem instance.</returns>
		public static MWMahnungenItem Fetch(IEntityAdapter adapter, int tANMahnung, short mandant)
		{
			// Defaults to reading committed data only.
			return MWMahnungenItem.Fetch(adapter, tANMahnung, mandant, false);
		}

		/// <summary>
		/// Tries to load the specified primary keys and sets its members with all needed 
		/// entity data for the MWMahnungenSet entity.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="tANMahnung">The value of TANMahnung for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <param name="uncommittedSnapshot">If this query should possibly include uncommitted new records.</param>
		/// <returns>The newly created and loaded MWMahnungenItem instance.</returns>
		public static MWMahnungenItem Fetch(IEntityAdapter adapter, int tANMahnung, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameter = new QueryParameterList();
			// When true, the query may also return records that have not been committed yet.
			parameter.UncommittedSnapshot = uncommittedSnapshot;
			parameter.AddClauseParameter(MWMahnungenItem.TANMahnungFieldID, tANMahnung);
			parameter.AddClauseParameter(MWMahnungenItem.MandantFieldID, mandant);
 			// Both key parts are added as clauses, so at most one letter can match.
 			return MWMahnungenItem.Fetch(adapter, parameter);
 		}

		/// <summary>
		/// Tries to load the specified parameter and sets its members with all needed 
		/// entity data for the MWMahnungenSet entity.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="parameters">Query parameters object.</param>
		/// <returns>The newly created and loaded MWMahnungenItem instance.</returns>
		public static MWMahnungenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
 			return adapter.Fetch<MWMahnungenItem>(parameters);
		}

		/// <summary>
		/// Tries to delete the entity with the specified primary keys from the underlying data base.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="tANMahnung">The value of TANMahnung for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <returns>True if operation succeeded, false otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, int tANMahnung, short mandant)
		{
			// A bare item holding only the key is enough for the delete, so the row is never
			// loaded first.
			IEntityItem obsoleteItem = new MWMahnungenItem(tANMahnung, mandant);
			// Returns false instead of throwing when the delete does not succeed.
			return adapter.TryDelete(obsoleteItem).IsSucceeded;
		}

		#endregion
		#region "Load and Getter Methods"

		#region GetRelatedMWPositionen

		/// <summary>
		/// Returns a set of all related MWPositionenItem child entities for this instance of MWMahnungenItem.
		/// </summary>
		/// <returns>A set of all related MWPositionenItem child entities.</returns>
		public MWPositionenSet GetRelatedMWPositionen()
		{
			// A new letter has no row yet, so it can have no stored line items; an empty set
			// avoids a pointless query.
			if(this.State == EntityDataState.New)
			{
				return new MWPositionenSet();
			}
			// Line items are matched by the same TANMahnung and Mandant as this letter.
			return MWPositionenSet.Fetch(this.Adapter, this.TANMahnung, this.Mandant, false);
		}
		#endregion

		#endregion

		#region "Constraints"
		/// <summary>
		/// Tells wether the specified entity represents a child in referential relationship.
		/// </summary>
		/// <param name="childEntity">Specified entity to proceed.</param>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
			// Copies this letter's key into the line item, so a child always carries its parent's
			// TANMahnung and Mandant; other child types are left unchanged.
			if (childEntity is MWPositionenItem) {
				((MWPositionenItem)childEntity).TANMahnung = this.TANMahnung;
				((MWPositionenItem)childEntity).Mandant = this.Mandant;
			}
		}
			
		#endregion
		
		#endregion
		
		
		#region "Design-time members"
		
		#region Field-Identifier
		/// <summary>
		/// Identifier for field TANMahnung.
		/// </summary>
		public const string TANMahnungFieldID = "TANMahnung";

		/// <summary>
		/// Identifier for field Mandant.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Identifier for field TANStapeltext.
		/// </summary>
		public const string TANStapeltextFieldID = "TANStapeltext";

		/// <summary>
		/// Identifier for field TANMahnstapel.
		/// </summary>
		public const string TANMahnstapelFieldID = "TANMahnstapel";

		/// <summary>
		/// Identifier for field Wkz.
		/// </summary>
		public const string WkzFieldID = "Wkz";

		/// <summary>
		/// Identifier for field Adresse.
		/// </summary>
		public const string AdresseFieldID = "Adresse";

		/// <summary>
		/// Identifier for field Anschrift.
		/// </summary>
		public const string AnschriftFieldID = "Anschrift";

		/// <summary>
		/// Identifier for field Absender.
		/// </summary>
		public const string AbsenderFieldID = "Absender";

		/// <summary>
		/// Identifier for field Ansprache.
		/// </summary>
		public const string AnspracheFieldID = "Ansprache";

		/// <summary>
		/// Identifier for field Mahngebuehren.
		/// </summary>
		public const string MahngebuehrenFieldID = "Mahngebuehren";

		/// <summary>
		/// Identifier for field Mahnstufe.
		/// </summary>
		public const string MahnstufeFieldID = "Mahnstufe";

		/// <summary>
		/// Identifier for field SumVerzugszinsen.
		/// </summary>
		public const string SumVerzugszinsenFieldID = "SumVerzugszinsen";

		/// <summary>
		/// Identifier for field SumZahlung.
		/// </summary>
		public const string SumZahlungFieldID = "SumZahlung";

		/// <summary>
		/// Identifier for field SumRechnung.
		/// </summary>
		public const string SumRechnungFieldID = "SumRechnung";

		/// <summary>
		/// Identifier for field Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#endregion
	}

	/// <summary>
	/// This class represents a set of specific entities of the MWMahnungenSet Entity.
	/// </summary>
	[Serializable]
	public class MWMahnungenSet : EntitySet<MWMahnungenItem>
	{
		#region Contructors
		/// <summary>
		/// Creates a new instance of the MWMahnungenSet class.
		/// </summary>
		public MWMahnungenSet() : base()
		{
		}
		#endregion
	
		#region "Methods"
	
		/// <summary>
		/// Returns the the type of this items in this set.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof(Renlarex.OfficeLine.Data.Entities.Main.MWMahnungenItem);
			}
		}
		
		#region "Static Methods"
	
		/// <summary>
		/// Creates a set of MWMahnungenSet entities.
		/// </summary>
		/// <param name="adapter">Specified DataAdapter for data access.</param>
		/// <param name="mandant">Filter value.</param>
		/// <returns>A set of all requested entities.</returns>
		public static MWMahnungenSet Fetch(IEntityAdapter adapter, short mandant) {
			// Defaults to reading committed data only.
			return MWMahnungenSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Creates a set of MWMahnungenSet entities.
		/// </summary>
		/// <param name="adapter">Specified DataAdapter for data access.</param>
		/// <param name="mandant">Filter value.</param>
		/// <param name="uncommittedSnapshot">If this query should possibly include uncommitted new records.</param>
		/// <returns>A set of all requested entities.</returns>
		public static MWMahnungenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameter = new QueryParameterList() ;
			parameter.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on Mandant alone, so this returns every letter of that client.
			parameter.AddClauseParameter(MWMahnungenItem.MandantFieldID, mandant);
			return MWMahnungenSet.Fetch(adapter, parameter);
		}

		/// <summary>
		/// Creates a set of MWMahnungenSet entities.
		/// </summary>
		/// <param name="adapter">Specified DataAdapter for data access.</param>
		/// <param name="parameters">Query parameters object.</param>
		/// <returns>A set of all requested entities.</returns>
		public static MWMahnungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
 			return adapter.Fetch<MWMahnungenSet>(parameters);
		}

		/// <summary>
		/// Tries to find an item of the set by its properties.
		/// </summary>
		/// <param name="tANMahnung">The value of TANMahnung for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <returns>The requested item or null (if no match was found).</returns>
		public MWMahnungenItem FindItem(int tANMahnung, short mandant)
		{
			PredicatePropertyCollection parameter = new PredicatePropertyCollection();
			parameter.AddEquals(MWMahnungenItem.TANMahnungFieldID, tANMahnung);
			parameter.AddEquals(MWMahnungenItem.MandantFieldID, mandant);
			// Searches only the items already loaded in this set and never queries the database;
			// it returns null when nothing matches.
			return base.FindFirst(parameter);
		}
	
		#region FetchByMWStapeltexte

		/// <summary>
		/// Tries to call <see cref="FetchByMWStapeltexte" />.
		/// </summary>
		/// <param name="adapter">Specified DataAdapter for data access.</param>
		/// <param name="tANStapeltext">The value of TANStapeltext for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <param name="uncommittedSnapshot">Flag wether requesting uncommited data.</param>
		/// <returns>The set of entity items that match the submitted parameter.</returns>
		public static MWMahnungenSet FetchByMWStapeltexte(IEntityAdapter adapter, int tANStapeltext, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameter = new QueryParameterList();
			parameter.UncommittedSnapshot = uncommittedSnapshot;
			// The literal column names here must stay equal to the FieldID constants of
			// MWMahnungenItem.
			parameter.AddClauseParameter("TANStapeltext", tANStapeltext);
			parameter.AddClauseParameter("Mandant", mandant);
 			return MWMahnungenSet.Fetch(adapter, parameter);
 		}
		#endregion

		#region FetchByMWMahnstapel

		/// <summary>
		/// Tries to call <see cref="FetchByMWMahnstapel" />.
		/// </summary>
		/// <param name="adapter">Specified DataAdapter for data access.</param>
		/// <param name="tANMahnstapel">The value of TANMahnstapel for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <param name="uncommittedSnapshot">Flag wether requesting uncommited data.</param>
		/// <returns>The set of entity items that match the submitted parameter.</returns>
		public static MWMahnungenSet FetchByMWMahnstapel(IEntityAdapter adapter, int tANMahnstapel, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameter = new QueryParameterList();
			parameter.UncommittedSnapshot = uncommittedSnapshot;
			// Finds all letters of one Mahnstapel within the same Mandant; the literal names must
			// match the FieldID constants.
			parameter.AddClauseParameter("TANMahnstapel", tANMahnstapel);
			parameter.AddClauseParameter("Mandant", mandant);
 			return MWMahnungenSet.Fetch(adapter, parameter);
 		}
		#endregion

		#endregion
		
		
		#endregion
	}
}
