namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;

	/// <summary>
	/// Represents a set of items of type LagerRegelnArtenItem.
	/// </summary>
	[Serializable()]
	public class LagerRegelnArtenSet : EntitySet<LagerRegelnArtenItem>
	{
        #region Constructors/destructors

		/// <summary>
		/// Initializes a new instance of the <see cref="LagerRegelnArtenSet" /> class.
		/// </summary>
		public LagerRegelnArtenSet()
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
			// The set reports its item type so the adapter knows which rows to build.
			get { return typeof(LagerRegelnArtenItem); }
		}
		#endregion

		#region Static Interface

		/// <summary>
		/// Fetches all items of type LagerRegelnArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <returns>A LagerRegelnArtenSet instance.</returns>
		public static LagerRegelnArtenSet Fetch(IEntityAdapter adapter)
		{
			// Rule kinds are not per Mandant, so this loads the whole table, with locks honoured.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches all items of type LagerRegelnArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="uncommittedSnapshot">If <c>true</c> ignores database locks for current operation, otherwise <c>false</c>.</param>
		/// <returns>A LagerRegelnArtenSet instance.</returns>
		public static LagerRegelnArtenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// No clauses are added, so every row is returned.
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetches all items of type LagerRegelnArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="parameters">A wrapper containing query options.</param>
		/// <returns>A LagerRegelnArtenSet instance.</returns>
		public static LagerRegelnArtenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<LagerRegelnArtenSet>(parameters);
		}

		/// <summary>
		/// Gets the LagerRegelnArtenItem item with the specified primary key.
		/// </summary>
		/// <param name="regelkennung">The value of the 'Regelkennung' key field.</param>
		/// <returns>A LagerRegelnArtenItem instance when there is an item matching the given argument, otherwise <c>null</c>.</returns>
		public LagerRegelnArtenItem FindItem(System.String regelkennung)
		{
			// Searches only the rows already loaded into this set; null when none match.
			return base.FindFirst("Regelkennung", regelkennung);
		}
		#endregion
	}
}
