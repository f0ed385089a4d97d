namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;

	/// <summary>
	/// Represents a set of items of type LagerplatzbuchungenZugKngItem.
	/// </summary>
	[Serializable()]
	public class LagerplatzbuchungenZugKngSet : EntitySet<LagerplatzbuchungenZugKngItem>
	{
        #region Constructors/destructors

		/// <summary>
		/// Initializes a new instance of the <see cref="LagerplatzbuchungenZugKngSet" /> class.
		/// </summary>
		public LagerplatzbuchungenZugKngSet()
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
			// Reports the item type, not the set type, because the adapter builds the set's rows
			// as items of that type.
			get { return typeof(LagerplatzbuchungenZugKngItem); }
		}
		#endregion

		#region Static Interface

		/// <summary>
		/// Fetches all items of type LagerplatzbuchungenZugKngItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="mandant">Bindungsparameter.</param>
		/// <returns>A LagerplatzbuchungenZugKngSet instance.</returns>
		public static LagerplatzbuchungenZugKngSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Loads every row of the given Mandant while honouring locks.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches all items of type LagerplatzbuchungenZugKngItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="mandant">Bindungsparameter.</param>
		/// <param name="uncommittedSnapshot">If <c>true</c> ignores database locks for current operation, otherwise <c>false</c>.</param>
		/// <returns>A LagerplatzbuchungenZugKngSet instance.</returns>
		public static LagerplatzbuchungenZugKngSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters by Mandant only, so the result holds every booking and counter of that
			// Mandant.
			queryParameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetches all items of type LagerplatzbuchungenZugKngItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="parameters">A wrapper containing query options.</param>
		/// <returns>A LagerplatzbuchungenZugKngSet instance.</returns>
		public static LagerplatzbuchungenZugKngSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter fills the set; what it returns when nothing matches depends on the
			// adapter.
			return adapter.Fetch<LagerplatzbuchungenZugKngSet>(parameters);
		}

		/// <summary>
		/// Gets the LagerplatzbuchungenZugKngItem item with the specified primary key.
		/// </summary>
		/// <param name="mandant">The value of the 'Mandant' key field.</param>
		/// <param name="buchungsID">The value of the 'BuchungsID' key field.</param>
		/// <param name="counter">The value of the 'Counter' key field.</param>
		/// <returns>A LagerplatzbuchungenZugKngItem instance when there is an item matching the given argument, otherwise <c>null</c>.</returns>
		public LagerplatzbuchungenZugKngItem FindItem(System.Int16 mandant, System.Int32 buchungsID, System.Int32 counter)
		{
			// All three key parts must match; the search runs only over rows already in this set
			// and never queries the database.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("Mandant", mandant);
			predicates.AddEquals("BuchungsID", buchungsID);
			predicates.AddEquals("Counter", counter);
			// FindFirst returns the first match or null; with a full key there is at most one
			// match unless the set holds duplicates.
			return base.FindFirst(predicates);
		}
		#endregion
	}
}
