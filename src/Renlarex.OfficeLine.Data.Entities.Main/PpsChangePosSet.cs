using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This is an generated collection class for entity PpsChangePosSet of domain OfficeLine.
	/// </summary>
	[Serializable]
	public class PpsChangePosSet : EntitySet<PpsChangePosItem>
	{
		#region Constructors

		/// <summary>
		/// The default constructor.
		/// </summary>
		public PpsChangePosSet() : base()
		{
		}
		#endregion Constructors

		#region Properties

		/// <summary>
		/// The Entity type for this collection.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(PpsChangePosItem); }
		}
		#endregion Properties

		#region Methods

		#region Fetch
		/// <summary>
		/// Fetches an entity collection of type PpsChangePosItem from the database.
		/// </summary>
		public static PpsChangePosSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches an entity collection of type PpsChangePosItem from the database.
		/// </summary>
		public static PpsChangePosSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList(); 
			parameters.UncommittedSnapshot = uncommittedSnapshot;
		    // Loads every position of this Mandant, across all headers.
		    parameters.AddClauseParameter("Mandant", mandant);
		    return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an entity collection of type PpsChangePosSet by using query parameters for filter and sort.
		/// </summary>
		public static PpsChangePosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsChangePosSet>(parameters);
		}

		/// <summary>
		/// Fetches an entity collection of type PpsChangePosItem from the database.
		/// </summary>
		public static PpsChangePosSet Fetch(IEntityAdapter adapter, System.Int32 changeId, System.Int16 mandant, bool uncommittedSnapshot)
		{
		    // This overload serves the header's GetRelatedPpsChangePos, narrowing the load to one
		    // header's positions.
		    QueryParameterList parameters = new QueryParameterList(); 
			parameters.UncommittedSnapshot = uncommittedSnapshot;
		    parameters.AddClauseParameter("ChangeId", changeId);
		    parameters.AddClauseParameter("Mandant", mandant);
		    return Fetch(adapter, parameters);
		}
		#endregion Fetch
		#endregion Methods


		#region Lookup

		/// <summary>
		/// Finds the item with the given id.
		/// </summary>
		public PpsChangePosItem FindItem(System.Int32 changeId, System.Int32 changePosId, System.Int16 mandant)
		{
			// Matches on all three key parts among items already loaded in memory.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("ChangeId", changeId);
			predicates.AddEquals("ChangePosId", changePosId);
			predicates.AddEquals("Mandant", mandant);
			return FindFirst(predicates);
		}
		#endregion Lookup
	} // class PpsChangePosSet
} // namespace
