namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;


	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;

	/// <summary>
	/// A set of items of Renlarex.OfficeLine.Data.Entities.Main.VKVorgaengeItem.
	/// </summary>
	[Serializable()]
	public class VKVorgaengeSet: EntitySet<VKVorgaengeItem>
	{
		#region Constructors

		/// <summary>
		///  Initializes a new instance of the VKVorgaengeSet class.
		/// </summary>
		public VKVorgaengeSet() : base()
		{
		}

		#endregion


		#region Type and schema information

		/// <summary>
		/// Gets the type of the items in the current set (as an enumeration value of type <see cref="VKVorgaengeItem"/>).
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(VKVorgaengeItem); }
		}
		#endregion
		#region Public Static Query methods

		/// <summary>
		/// Retrieves all items from the Entity Data Source "" with committed database values.
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the entity set.</param>
		/// <param name="mandant">An instance of type Int16.</param>
		/// <returns>A filled set of the <see cref="VKVorgaengeSet"/> type.</returns>
		public static VKVorgaengeSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Retrieves a single item from the Entity Data Source "".
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the entity set.</param>
		/// <param name="mandant">An instance of type Int16.</param>
		/// <param name="uncommittedSnapshot">If true the item is read using an uncommitted snapshot.</param>
		/// <returns>A filled set of the <see cref="VKVorgaengeSet"/> type.</returns>
		public static VKVorgaengeSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Returns all documents of one client, which can be a large result.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Retrieves a single item from the Entity Data Source "".
		/// </summary>
		/// <param name="adapter">The adapter to use to fetch the entity set.</param>
		/// <param name="parameters">The parameters for the query.</param>
		/// <returns>A filled instance of the <see cref="VKVorgaengeSet"/> class.</returns>	
		public static VKVorgaengeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKVorgaengeSet>(parameters);		
		}
		#endregion
		#region Public query methods: Methods to search through the current entity set.

		/// <summary>
		/// Finds and returns the single item where the primary key is as specified.
		/// </summary>
		/// <param name="vorID">An instance of the <see cref="Int32"/> type.</param>
		/// <param name="mandant">An instance of the <see cref="Int16"/> type.</param>
		/// <returns>An instance of the <see cref="VKVorgaengeItem"/> class or null if the item cannot be found.</returns>
		public VKVorgaengeItem FindItem(Int32 vorID, Int16 mandant)
		{
			// Looks only among loaded items. The literals must match the item's field IDs; the
			// result is null when there is no match.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals("VorID", vorID);
			properties.AddEquals("Mandant", mandant);
			return this.FindFirst(properties);
		}
		#endregion
	}
}
