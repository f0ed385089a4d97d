namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;

	/// <summary>
	/// Represents a set of items of type LagertechnikenArtenItem.
	/// </summary>
	[Serializable()]
	public class LagertechnikenArtenSet : EntitySet<LagertechnikenArtenItem>
	{
        #region Constructors/destructors

		/// <summary>
		/// Initializes a new instance of the <see cref="LagertechnikenArtenSet" /> class.
		/// </summary>
		public LagertechnikenArtenSet()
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
			// Reports the item type so the adapter builds matching rows.
			get { return typeof(LagertechnikenArtenItem); }
		}
		#endregion

		#region Static Interface

		/// <summary>
		/// Fetches all items of type LagertechnikenArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <returns>A LagertechnikenArtenSet instance.</returns>
		public static LagertechnikenArtenSet Fetch(IEntityAdapter adapter)
		{
			// Loads the whole table, with locks honoured.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches all items of type LagertechnikenArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="uncommittedSnapshot">If <c>true</c> ignores database locks for current operation, otherwise <c>false</c>.</param>
		/// <returns>A LagertechnikenArtenSet instance.</returns>
		public static LagertechnikenArtenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// No clauses are added, so every row is returned.
			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Fetches all items of type LagertechnikenArtenItem.
		/// </summary>
		/// <param name="adapter">The data adapter that is used for data access.</param>
		/// <param name="parameters">A wrapper containing query options.</param>
		/// <returns>A LagertechnikenArtenSet instance.</returns>
		public static LagertechnikenArtenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<LagertechnikenArtenSet>(parameters);
		}

		/// <summary>
		/// Gets the LagertechnikenArtenItem item with the specified primary key.
		/// </summary>
		/// <param name="lagertechnikkennung">The value of the 'Lagertechnikkennung' key field.</param>
		/// <returns>A LagertechnikenArtenItem instance when there is an item matching the given argument, otherwise <c>null</c>.</returns>
		public LagertechnikenArtenItem FindItem(System.String lagertechnikkennung)
		{
			// Searches only rows already in this set; null when absent.
			return base.FindFirst("Lagertechnikkennung", lagertechnikkennung);
		}
		#endregion
	}
}
