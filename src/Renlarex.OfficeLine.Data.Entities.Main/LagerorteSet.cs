using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents the container items of entity
	/// object 'Main.LagerorteItem'.
	/// </summary>
	[Serializable]
	public class LagerorteSet : EntitySet<LagerorteItem>
	{
		/// <summary>
		/// Initializes a new instance of the LagerorteSet class.
		/// </summary>
		public LagerorteSet()
		{
		}
		public override Type EntityType
		{
			get { return typeof(LagerorteItem); }
		}

		#region Static Methods

		/// <summary>
		/// Fetches a set of LagerorteSet.
		/// </summary>
		public static LagerorteSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Loads all storage locations of one company with a committed read.
			return LagerorteSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a set of LagerorteSet.
		/// </summary>
		public static LagerorteSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal field name must stay equal to LagerorteItem.MandantFieldID for this
			// filter to match.
			parameters.AddClauseParameter("Mandant", mandant);

			return LagerorteSet.Fetch(adapter, parameters);	
		}

		/// <summary>
		/// Fetches a set of entities with a specific query.
		/// </summary>
		public static LagerorteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<LagerorteSet>(parameters);
		}
		#endregion

		#region Public Methods

		/// <summary>
		/// Searches a specific item in this set.
		/// </summary>
		public LagerorteItem FindItem(Int16 mandant, String lagerkennung)
		{
			// Searches only items already in memory; both key fields must match.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicates = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			predicates.AddEquals(LagerorteItem.MandantFieldID, mandant);
			predicates.AddEquals(LagerorteItem.LagerkennungFieldID, lagerkennung);
			
			// Returns the first item matching both key fields; nothing is loaded from the database
			// when none matches.
			return this.FindFirst(predicates);
		}

		#endregion
	}
}
