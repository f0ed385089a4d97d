namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;


	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;

	/// <summary>
	/// A set of items of Renlarex.OfficeLine.Data.Entities.Main.VKVorgaengePositionenItem.
	/// </summary>
	[Serializable()]
	public class VKVorgaengePositionenSet: EntitySet<VKVorgaengePositionenItem>
	{
		#region Constructors

		/// <summary>
		///  Initializes a new instance of the VKVorgaengePositionenSet class.
		/// </summary>
		public VKVorgaengePositionenSet() : base()
		{
		}

		#endregion


		#region Type and schema information

		/// <summary>
		/// Gets the type of the items in the current set (as an enumeration value of type <see cref="VKVorgaengePositionenItem"/>).
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(VKVorgaengePositionenItem); }
		}
		#endregion
		#region Public Static Query methods

		/// <summary>
		/// Retrieves all items from the Entity Data Source "" with committed database values.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the entity set.</param>
		/// <param name="mandant">An instance of type Int16.</param>
		/// <returns>A filled set of the <see cref="VKVorgaengePositionenSet"/> type.</returns>
		public static VKVorgaengePositionenSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Retrieves a single item from the Entity Data Source "".
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the entity set.</param>
		/// <param name="mandant">An instance of type Int16.</param>
		/// <param name="uncommittedSnapshot">If true the item is read using an uncommitted snapshot.</param>
		/// <returns>A filled set of the <see cref="VKVorgaengePositionenSet"/> type.</returns>
		public static VKVorgaengePositionenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must match MandantFieldID on the item, or the clause would name a
			// different field. Returns every line item of the client across all documents.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Retrieves a single item from the Entity Data Source "".
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the entity set.</param>
		/// <param name="parameters">The parameters for the query.</param>
		/// <returns>A filled instance of the <see cref="VKVorgaengePositionenSet"/> class.</returns>	
		public static VKVorgaengePositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKVorgaengePositionenSet>(parameters);		
		}
		#endregion
		#region Public query methods: Methods to search through the current entity set.

		/// <summary>
		/// Finds and returns the single item where the primary key is as specified.
		/// </summary>
		/// <param name="vorPosID">An instance of the <see cref="Int32"/> type.</param>
		/// <param name="mandant">An instance of the <see cref="Int16"/> type.</param>
		/// <returns>An instance of the <see cref="VKVorgaengePositionenItem"/> class or null if the item cannot be found.</returns>
		public VKVorgaengePositionenItem FindItem(Int32 vorPosID, Int16 mandant)
		{
			// Searches only the items already loaded in this set, with no query to the data
			// source. Returns null when nothing matches.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals("VorPosID", vorPosID);
			properties.AddEquals("Mandant", mandant);
			return this.FindFirst(properties);
		}
		#endregion

		#region Public Static Query methods using optional parameter

		/// <summary>
		/// Retrieves a single item from the Entity Data Source "".
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the entity set.</param>
		/// <param name="vorID">An instance of type Int32.</param>
		/// <param name="mandant">An instance of type Int16.</param>
		/// <param name="uncommittedSnapshot">Only used by adapter that support uncommitted snapshot operations.</param>
		/// <returns>A filled set of the <see cref="VKVorgaengePositionenSet"/> type.</returns>
		public static VKVorgaengePositionenSet Fetch(IEntityAdapter adapter, Int32 vorID, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Narrows the result to the items of one document. GetRelatedVKVorgaengePositionen
			// relies on this overload.
			parameters.AddClauseParameter("VorID", vorID);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		#endregion		
	}
}
