using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This is an generated collection class for entity PpsChangeHeaderSet of domain OfficeLine.
	/// </summary>
	[Serializable]
	public class PpsChangeHeaderSet : EntitySet<PpsChangeHeaderItem>
	{
		#region Constructors

		/// <summary>
		/// The default constructor.
		/// </summary>
		public PpsChangeHeaderSet() : base()
		{
		}
		#endregion Constructors

		#region Properties

		/// <summary>
		/// The Entity type for this collection.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(PpsChangeHeaderItem); }
		}
		#endregion Properties

		#region Methods

		#region Fetch
		/// <summary>
		/// Fetches an entity collection of type PpsChangeHeaderItem from the database.
		/// </summary>
		public static PpsChangeHeaderSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Reads only committed rows for the given Mandant.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches an entity collection of type PpsChangeHeaderItem from the database.
		/// </summary>
		public static PpsChangeHeaderSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList(); 
			parameters.UncommittedSnapshot = uncommittedSnapshot;
		    // Only rows of this Mandant are loaded; there is no overload that fetches across all
		    // Mandants.
		    parameters.AddClauseParameter("Mandant", mandant);
		    return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an entity collection of type PpsChangeHeaderSet by using query parameters for filter and sort.
		/// </summary>
		public static PpsChangeHeaderSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsChangeHeaderSet>(parameters);
		}
		#endregion Fetch
		#endregion Methods


		#region Lookup

		/// <summary>
		/// Finds the item with the given id.
		/// </summary>
		public PpsChangeHeaderItem FindItem(System.Int32 changeId, System.Int16 mandant)
		{
			// All key parts must match; an item with the same ChangeId but a different Mandant is
			// not returned.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("ChangeId", changeId);
			predicates.AddEquals("Mandant", mandant);
			// Searches only items already loaded into this set, not the database.
			return FindFirst(predicates);
		}
		#endregion Lookup
	} // class PpsChangeHeaderSet
} // namespace
