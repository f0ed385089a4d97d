#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Collections.Generic;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Represents Item of entity <see cref="PpsKonverterItem"/>. 
	/// </summary>
	[Serializable]
	public class PpsKonverterItem : EntityItem
	{


		#region Constants

		/// <summary>
		/// Represents the name of the field <see cref="Konvertername"/>.
		/// </summary>
		public const string KonverternameFieldID = "Konvertername";

		/// <summary>
		/// Represents the name of the field <see cref="Konvertertyp"/>.
		/// </summary>
		public const string KonvertertypFieldID = "Konvertertyp";
		
		/// <summary>
		/// Represents the name of the field <see cref="Assembly"/>.
		/// </summary>
		public const string AssemblyFieldID = "Assembly";
		
		/// <summary>
		/// Represents the name of the field <see cref="Timestamp"/>.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		
		#endregion Constants
	
	
		#region Constructors
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKonverterItem"/> class.
		/// </summary>
		public PpsKonverterItem(): base()
		{
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKonverterItem"/> class.
		/// </summary>
		/// <param name="konvertername">Value for field <see cref="Konvertername"/>.</param>
		/// <param name="konvertertyp">Value for field <see cref="Konvertertyp"/>.</param>
		public PpsKonverterItem(string konvertername, string konvertertyp): this()
		{
			// Name and type together form the key; the same name with a different type is a
			// separate converter.
			this.Konvertername = konvertername;
			this.Konvertertyp = konvertertyp;
		}
		
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsKonverterItem"/> class.
		/// </summary>
		/// <param name="source">Entity to create copy from.</param>
		public PpsKonverterItem(PpsKonverterItem source)
		{
			// Copies the source item's field values into this new instance.
			this.Clone(source);
		}
		
		#endregion Constructors
		
		
		#region Properties
		
		/// <summary>
		/// Gets or sets the value of the field <c>Konvertername</c>.
		/// </summary>
		public string Konvertername 
		{
			get { return GetString(KonverternameFieldID); }
			set { this[KonverternameFieldID] = value; }
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field <c>Konvertertyp</c>.
		/// </summary>
		public string Konvertertyp 
		{
			get { return GetString(KonvertertypFieldID); }
			set { this[KonvertertypFieldID] = value; }
		}
		
		
		/// <summary>
		/// Gets or sets the value of the field <c>Assembly</c>.
		/// </summary>
		public string Assembly 
		{
			// Assembly is read with GetString and has no nullable accessor.
			get { return GetString(AssemblyFieldID); }
			set { this[AssemblyFieldID] = value; }
		}
		

		/// <summary>
		/// Gets or sets the value of the field <c>Timestamp</c>.
		/// </summary>
		[HiddenForDataBindingAttribute]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp 
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		

		/// <summary>
		/// Gets the type of the entity this item represents.
		/// </summary>
		public override Type EntityType {
			get { return typeof(PpsKonverterItem); }
		}
		
		#endregion Properties
	
	
		#region Methods
		
		#region Create Methods
		
		/// <summary>
		/// Creates new instance of <see cref="PpsKonverterItem"/>.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="konvertername">Value for field <see cref="Konvertername"/>.</param>
		/// <param name="konvertertyp">Value for field <see cref="Konvertertyp"/>.</param>
		/// <returns>Returns newly created instance of <see cref="PpsKonverterItem"/>.</returns>
		public static PpsKonverterItem Create(IEntityAdapter adapter, string konvertername, string konvertertyp)
		{
			// Binds the new item to the adapter; nothing is persisted here.
			PpsKonverterItem item = new PpsKonverterItem(konvertername, konvertertyp);
			item.Adapter = adapter;
			return item;
		}
		
		#endregion Create Methods
		
		
		#region Fetch Methods
		
		/// <summary>
		/// Fetches the <see cref="PpsKonverterItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="konvertername">Value for field <see cref="Konvertername"/>.</param>
		/// <param name="konvertertyp">Value for field <see cref="Konvertertyp"/>.</param>
		/// <returns>Instance of <see cref="PpsKonverterItem"/> or null, if source row not found.</returns>
		public static PpsKonverterItem Fetch(IEntityAdapter adapter, string konvertername, string konvertertyp)
		{
			// Defaults to a read that honours locks.
			return Fetch(adapter, konvertername, konvertertyp, false);
		}
	
		/// <summary>
		/// Fetches the <see cref="PpsKonverterItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="konvertername">Value for field <see cref="Konvertername"/>.</param>
		/// <param name="konvertertyp">Value for field <see cref="Konvertertyp"/>.</param>
		/// <param name="uncommittedSnapshot">Set this to true to ignore any locks.</param>		/// <returns>Instance of <see cref="PpsKonverterItem"/> or null, if source row not found.</returns>
		public static PpsKonverterItem Fetch(IEntityAdapter adapter, string konvertername, string konvertertyp, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// True makes the read ignore locks and may return uncommitted data.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(KonverternameFieldID, konvertername);
			parameters.AddClauseParameter(KonvertertypFieldID, konvertertyp);
			
			return Fetch(adapter, parameters);
		}
	
		/// <summary>
		/// Fetch the <see cref="PpsKonverterItem"/> with the specified parameters.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="parameters">List of query parameters.</param>
		/// <returns>Instance of <see cref="PpsKonverterItem"/> or null, if source row not found.</returns>
		public static PpsKonverterItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no converter matches.
			return adapter.Fetch<PpsKonverterItem>(parameters);	
		}
		
		#endregion Fetch Methods
	
		
		#region Delete Methods
		
		/// <summary>
		/// Tries to delete <see cref="PpsKonverterItem"/> with the specified key.
		/// </summary>
		/// <param name="adapter">The entity adapter that contains the data access layer.</param>
		/// <param name="konvertername">Value for field <see cref="Konvertername"/>.</param>
		/// <param name="konvertertyp">Value for field <see cref="Konvertertyp"/>.</param>
		/// <returns>
		/// <c>true</c> if source row was successfully deleted, <c>false</c> otherwise.
		/// </returns>
		public static bool Delete(IEntityAdapter adapter, string konvertername, string konvertertyp)
		{
			// Key-only item used for the delete; it does not touch the child assignments loaded
			// through RelatedPpsKonverterZuordnung.
			PpsKonverterItem currentItem = new PpsKonverterItem(konvertername, konvertertyp);
			var status = adapter.TryDelete(currentItem);
			// A failed delete returns false and does not throw.
			return (status.IsSucceeded);
		}
		
		#endregion Delete Methods
		#endregion Methods
		
		
		#region Relationship Methods
		
		/// <summary>
		/// Gets <see cref="PpsKonverterZuordnungSet" /> collection of <see cref="PpsKonverterZuordnungItem" /> children items. 
		/// </summary>
		[TypeContained(typeof(PpsKonverterZuordnungItem))]
		public PpsKonverterZuordnungSet RelatedPpsKonverterZuordnung
		{
			get {
				// The child set is cached in the container under this name, so later reads return
				// the same instance instead of querying again.
				PpsKonverterZuordnungSet relatedItems = (PpsKonverterZuordnungSet)Container.GetChild("RelatedPpsKonverterZuordnung");
				if (relatedItems == null) {
    				// Built only on first access, then marked with this item as parent before it
    				// is cached.
    				relatedItems = GetRelatedPpsKonverterZuordnung();
    				// Setting Parent links the children to this converter, so its key values can
    				// be pushed down through UpdateConstrainedData.
    				relatedItems.Parent = this;
    				// Once cached, later changes to the store are not picked up through this
    				// property on the same item.
    				Container.AddChild("RelatedPpsKonverterZuordnung", relatedItems);
    			}
				return relatedItems;
			}
		}
		
		/// <summary>
		/// Gets related <see cref="PpsKonverterZuordnungItem"/> collection.
		/// </summary>
		/// <returns>Returns an instance of <see cref="PpsKonverterZuordnungItem" /> or null.</returns>
		public PpsKonverterZuordnungSet GetRelatedPpsKonverterZuordnung()
		{
			// A new item that has not been loaded has no stored children, so an empty set is
			// returned and the database is not queried.
			if (State == EntityDataState.New){
				return new PpsKonverterZuordnungSet();
			} else {
				// Children are selected by name and type only, so assignments for all companies
				// and import servers are returned.
				return PpsKonverterZuordnungSet.Fetch(Adapter, Konvertername, Konvertertyp, false);
			}
		}
		
		/// <summary>
		/// Keeps each child assignment's foreign key equal to this converter's key.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Only assignment items are updated; any other child type is left as it is.
			if (childEntity is PpsKonverterZuordnungItem){
				((PpsKonverterZuordnungItem)childEntity).Konvertername = Konvertername;
				((PpsKonverterZuordnungItem)childEntity).Konvertertyp = Konvertertyp;
				// Return prevents any later handling from running once the assignment has been
				// updated.
				return;
			}

		}
		#endregion Relationship Methods
	}
}
