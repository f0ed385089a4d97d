using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents the properties and data of an entity of the MWStapeltexteSet Entity.
	/// </summary>
	[Serializable]
	public class MWStapeltexteItem : EntityItem
	{
		#region Contructors
		/// <summary>
		/// Creates a new instance of the MWStapeltexteItem class.
		/// </summary>
		public MWStapeltexteItem() : base()
		{
		}

		/// <summary>
		/// Creates a new instance of the MWStapeltexteItem class. From the passed in primary key.
		/// </summary>
		/// <param name="tANStapeltext">instance value of TANStapeltext for this entity.</param>
		/// <param name="mandant">instance value of Mandant for this entity.</param>
		public MWStapeltexteItem(int tANStapeltext, short mandant)
		{
			// The key pair TANStapeltext and Mandant identifies one batch text.
			this.TANStapeltext = tANStapeltext;
			this.Mandant = mandant;
		}
		
		/// <summary>
		/// Sets a new independent instance of MWStapeltexteItem with a copy of the values from the passed in instance.
		/// </summary>
		public MWStapeltexteItem(MWStapeltexteItem source) : base()
		{
			// Clone copies the key as well, so TANStapeltext is reset to 0 afterwards to keep the
			// copy from overwriting the source row when saved.
			this.Clone(source);
			this.TANStapeltext = 0;
		}
		#endregion
	
		#region "Properties"
		#region TANStapeltext
		/// <summary>
		///This property access to the instance value of TANStapeltext.
		/// </summary>
		public int TANStapeltext {
			get
			{
				return this.GetInt32(MWStapeltexteItem.TANStapeltextFieldID);
			}
			set
			{
				this[MWStapeltexteItem.TANStapeltextFieldID] = value;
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
				return this.GetInt16(MWStapeltexteItem.MandantFieldID);
			}
			set
			{
				this[MWStapeltexteItem.MandantFieldID] = value;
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
				return this.GetInt16(MWStapeltexteItem.MahnstufeFieldID);
			}
			set
			{
				this[MWStapeltexteItem.MahnstufeFieldID] = value;
			}
		}
		#endregion
		
		#region Titel
		/// <summary>
		///This property access to the instance value of Titel.
		/// </summary>
		public string Titel {
			get
			{
				// Returns null when the column holds no value; TitelValue reads the same field
				// through GetString.
				return this.GetNullableString(MWStapeltexteItem.TitelFieldID);
			}
			set
			{
				this[MWStapeltexteItem.TitelFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Titel.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string TitelValue {
			get
			{
				return this.GetString(MWStapeltexteItem.TitelFieldID);
			}
		}
		#endregion
		
		#region Prolog
		/// <summary>
		///This property access to the instance value of Prolog.
		/// </summary>
		public string Prolog {
			get
			{
				return this.GetNullableString(MWStapeltexteItem.PrologFieldID);
			}
			set
			{
				this[MWStapeltexteItem.PrologFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Prolog.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string PrologValue {
			get
			{
				return this.GetString(MWStapeltexteItem.PrologFieldID);
			}
		}
		#endregion
		
		#region Epilog
		/// <summary>
		///This property access to the instance value of Epilog.
		/// </summary>
		public string Epilog {
			get
			{
				return this.GetNullableString(MWStapeltexteItem.EpilogFieldID);
			}
			set
			{
				this[MWStapeltexteItem.EpilogFieldID] = value;
			}
		}
		/// <summary>
		///This property access to the actual instance value of Epilog.
		/// </summary>
		/// <remarks>Auto-generated. Avoid changing manually.</remarks>
		[HiddenForDataBindingAttribute]
		[Browsable(false)]
		public string EpilogValue {
			get
			{
				return this.GetString(MWStapeltexteItem.EpilogFieldID);
			}
		}
		#endregion
		
		#region Sprache
		/// <summary>
		///This property access to the instance value of Sprache.
		/// </summary>
		public string Sprache {
			get
			{
				// Read with GetString, and there is no separate Value property for this field.
				return this.GetString(MWStapeltexteItem.SpracheFieldID);
			}
			set
			{
				this[MWStapeltexteItem.SpracheFieldID] = value;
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
				return this.GetBytes(MWStapeltexteItem.TimestampFieldID);
			}
			set
			{
				this[MWStapeltexteItem.TimestampFieldID] = value;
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
				return typeof(Renlarex.OfficeLine.Data.Entities.Main.MWStapeltexteItem);
			}
		}
		
		#region Relationship Properties

		/// <summary>
		/// Access to a set of all related MWMahnungenItem child entities.
		/// </summary>
		[TypeContainedAttribute(typeof(MWMahnungenItem))]
		public MWMahnungenSet RelatedMWMahnungen
		{
			get {
				// The set of letters is loaded once and then cached in the Container; later reads
				// return the same set, including any unsaved changes.
				MWMahnungenSet children = (MWMahnungenSet)this.Container.GetChild("RelatedMWMahnungen");
				if (children == null)
				{
					children = GetRelatedMWMahnungen();
					// The Parent link lets UpdateConstrainedData stamp this text's TANStapeltext
					// and Mandant onto letters added to the set.
					children.Parent = this;
					this.Container.AddChild("RelatedMWMahnungen", children);
				}
				return children;
			}
		}
		#endregion
	
	
	
		#region "Static Methods"
		
		/// <summary>
		/// Creates a new instance of MWStapeltexteItem with the specified primary keys and 
		/// associates this instance with the data of the underlying data base.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="tANStapeltext">The value of TANStapeltext for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <returns>The newly created MWStapeltexteItem instance.</returns>
		public static MWStapeltexteItem Create(IEntityAdapter adapter, int tANStapeltext, short mandant)
		{
			// The item is only built in memory with its key and adapter; no database row exists
			// until it is saved.
			return new MWStapeltexteItem(tANStapeltext, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Tries to load the specified primary keys and sets its members with all needed 
		/// entity data for the MWStapeltexteSet entity.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="tANStapeltext">The value of TANStapeltext for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <returns>The newly created and loaded MWStapeltexteItem instance.</returns>
		public static MWStapeltexteItem Fetch(IEntityAdapter adapter, int tANStapeltext, short mandant)
		{
			return MWStapeltexteItem.Fetch(adapter, tANStapeltext, mandant, false);
		}

		/// <summary>
		/// Tries to load the specified primary keys and sets its members with all needed 
		/// entity data for the MWStapeltexteSet entity.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="tANStapeltext">The value of TANStapeltext for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <param name="uncommittedSnapshot">If this query should possibly include uncommitted new records.</param>
		/// <returns>The newly created and loaded MWStapeltexteItem instance.</returns>
		public static MWStapeltexteItem Fetch(IEntityAdapter adapter, int tANStapeltext, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameter = new QueryParameterList();
			parameter.UncommittedSnapshot = uncommittedSnapshot;
			parameter.AddClauseParameter(MWStapeltexteItem.TANStapeltextFieldID, tANStapeltext);
			parameter.AddClauseParameter(MWStapeltexteItem.MandantFieldID, mandant);
 			return MWStapeltexteItem.Fetch(adapter, parameter);
 		}

		/// <summary>
		/// Tries to load the specified parameter and sets its members with all needed 
		/// entity data for the MWStapeltexteSet entity.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="parameters">Query parameters object.</param>
		/// <returns>The newly created and loaded MWStapeltexteItem instance.</returns>
		public static MWStapeltexteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
 			return adapter.Fetch<MWStapeltexteItem>(parameters);
		}

		/// <summary>
		/// Tries to delete the entity with the specified primary keys from the underlying data base.
		/// </summary>
		/// <param name="adapter">The underlying data base adapter.</param>
		/// <param name="tANStapeltext">The value of TANStapeltext for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <returns>True if operation succeeded, false otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, int tANStapeltext, short mandant)
		{
			// Only the key is needed for the delete; letters that refer to this text are not
			// touched here.
			IEntityItem obsoleteItem = new MWStapeltexteItem(tANStapeltext, mandant);
			return adapter.TryDelete(obsoleteItem).IsSucceeded;
		}

		#endregion
		#region "Load and Getter Methods"

		#region GetRelatedMWMahnungen

		/// <summary>
		/// Returns a set of all related MWMahnungenItem child entities for this instance of MWStapeltexteItem.
		/// </summary>
		/// <returns>A set of all related MWMahnungenItem child entities.</returns>
		public MWMahnungenSet GetRelatedMWMahnungen()
		{
			// A new text has no row yet, so no letter can refer to it; an empty set is returned
			// without a query.
			if(this.State == EntityDataState.New)
			{
				return new MWMahnungenSet();
			}
			// Letters are linked through their TANStapeltext column, within the same Mandant.
			return MWMahnungenSet.FetchByMWStapeltexte(this.Adapter, this.TANStapeltext, this.Mandant, false);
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
			// Stamps this text's key onto a child letter. The letter's own TANMahnung is left
			// unchanged, and other child types are ignored.
			if (childEntity is MWMahnungenItem) {
				((MWMahnungenItem)childEntity).TANStapeltext = this.TANStapeltext;
				((MWMahnungenItem)childEntity).Mandant = this.Mandant;
			}
		}
			
		#endregion
		
		#endregion
		
		
		#region "Design-time members"
		
		#region Field-Identifier
		/// <summary>
		/// Identifier for field TANStapeltext.
		/// </summary>
		public const string TANStapeltextFieldID = "TANStapeltext";

		/// <summary>
		/// Identifier for field Mandant.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Identifier for field Mahnstufe.
		/// </summary>
		public const string MahnstufeFieldID = "Mahnstufe";

		/// <summary>
		/// Identifier for field Titel.
		/// </summary>
		public const string TitelFieldID = "Titel";

		/// <summary>
		/// Identifier for field Prolog.
		/// </summary>
		public const string PrologFieldID = "Prolog";

		/// <summary>
		/// Identifier for field Epilog.
		/// </summary>
		public const string EpilogFieldID = "Epilog";

		/// <summary>
		/// Identifier for field Sprache.
		/// </summary>
		public const string SpracheFieldID = "Sprache";

		/// <summary>
		/// Identifier for field Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#endregion
	}

	/// <summary>
	/// This class represents a set of specific entities of the MWStapeltexteSet Entity.
	/// </summary>
	[Serializable]
	public class MWStapeltexteSet : EntitySet<MWStapeltexteItem>
	{
		#region Contructors
		/// <summary>
		/// Creates a new instance of the MWStapeltexteSet class.
		/// </summary>
		public MWStapeltexteSet() : base()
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
				return typeof(Renlarex.OfficeLine.Data.Entities.Main.MWStapeltexteItem);
			}
		}
		
		#region "Static Methods"
	
		/// <summary>
		/// Creates a set of MWStapeltexteSet entities.
		/// </summary>
		/// <param name="adapter">Specified DataAdapter for data access.</param>
		/// <param name="mandant">Filter value.</param>
		/// <returns>A set of all requested entities.</returns>
		public static MWStapeltexteSet Fetch(IEntityAdapter adapter, short mandant) {
			return MWStapeltexteSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Creates a set of MWStapeltexteSet entities.
		/// </summary>
		/// <param name="adapter">Specified DataAdapter for data access.</param>
		/// <param name="mandant">Filter value.</param>
		/// <param name="uncommittedSnapshot">If this query should possibly include uncommitted new records.</param>
		/// <returns>A set of all requested entities.</returns>
		public static MWStapeltexteSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameter = new QueryParameterList() ;
			parameter.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on Mandant alone, so this returns every batch text of that client.
			parameter.AddClauseParameter(MWStapeltexteItem.MandantFieldID, mandant);
			return MWStapeltexteSet.Fetch(adapter, parameter);
		}

		/// <summary>
		/// Creates a set of MWStapeltexteSet entities.
		/// </summary>
		/// <param name="adapter">Specified DataAdapter for data access.</param>
		/// <param name="parameters">Query parameters object.</param>
		/// <returns>A set of all requested entities.</returns>
		public static MWStapeltexteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
 			return adapter.Fetch<MWStapeltexteSet>(parameters);
		}

		/// <summary>
		/// Tries to find an item of the set by its properties.
		/// </summary>
		/// <param name="tANStapeltext">The value of TANStapeltext for this entity.</param>
		/// <param name="mandant">The value of Mandant for this entity.</param>
		/// <returns>The requested item or null (if no match was found).</returns>
		public MWStapeltexteItem FindItem(int tANStapeltext, short mandant)
		{
			PredicatePropertyCollection parameter = new PredicatePropertyCollection();
			parameter.AddEquals(MWStapeltexteItem.TANStapeltextFieldID, tANStapeltext);
			parameter.AddEquals(MWStapeltexteItem.MandantFieldID, mandant);
			// Searches only the items already loaded in this set; it returns null when nothing
			// matches.
			return base.FindFirst(parameter);
		}
	
		#endregion
		
		
		#endregion
	}
}
