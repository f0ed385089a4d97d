namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;

	/// <summary>
	/// Represents a set of items of type LieferschwellenItem.
	/// </summary>
	[Serializable()]
	public class LieferschwellenSet : EntitySet<LieferschwellenItem>
	{
        #region Constructors/destructors

		/// <summary>
		/// Initializes a new instance of the <see cref="LieferschwellenSet" /> class.
		/// </summary>
		public LieferschwellenSet()
			: base()
		{
		}
		#endregion
		#region EntitySet-Overrides

		/// <summary>
		/// Gets the type of the entity associated with items of this class.
		/// </summary>
		public override Type EntityType
		{
			// Reports the item type for the adapter.
			get { return typeof(LieferschwellenItem); }
		}
		#endregion

		#region Static Interface

		/// <summary>
		/// Fetches all items of type LieferschwellenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="mandant">Bindungsparameter.</param>
		/// <returns>A LieferschwellenSet instance.</returns>
		public static LieferschwellenSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Loads every country row of the given Mandant, with locks honoured.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches all items of type LieferschwellenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="mandant">Bindungsparameter.</param>
		/// <param name="uncommittedSnapshot">If <c>true</c> ignores database locks for current operation, otherwise <c>false</c>.</param>
		/// <returns>A LieferschwellenSet instance.</returns>
		public static LieferschwellenSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters by Mandant only, so all countries of that Mandant are returned.
			queryParameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetches all items of type LieferschwellenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="parameters">A wrapper containing query options.</param>
		/// <returns>A LieferschwellenSet instance.</returns>
		public static LieferschwellenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<LieferschwellenSet>(parameters);
		}

		/// <summary>
		/// Gets the LieferschwellenItem item with the specified primary key.
		/// </summary>
		/// <param name="land">The value of the 'Land' key field.</param>
		/// <param name="mandant">The value of the 'Mandant' key field.</param>
		/// <returns>A LieferschwellenItem instance when there is an item matching the given argument, otherwise <c>null</c>.</returns>
		public LieferschwellenItem FindItem(System.String land, System.Int16 mandant)
		{
			// Both key parts must match; the search covers only rows already loaded into this set.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("Land", land);
			predicates.AddEquals("Mandant", mandant);
			// Returns the first match or null.
			return base.FindFirst(predicates);
		}
		#endregion
	}
}
