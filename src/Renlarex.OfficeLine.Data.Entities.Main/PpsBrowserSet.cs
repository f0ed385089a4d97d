using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This is an generated collection class for entity PpsBrowserSet of domain OfficeLine.
	/// </summary>
	[Serializable]
	public class PpsBrowserSet : EntitySet<PpsBrowserItem>
	{
		#region Constructors

		/// <summary>
		/// The default constructor.
		/// </summary>
		public PpsBrowserSet() : base()
		{
		}
		#endregion Constructors

		#region Properties

		/// <summary>
		/// The Entity type for this collection.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(PpsBrowserItem); }
		}
		#endregion Properties

		#region Methods

		#region Fetch
		/// <summary>
		/// Fetches an entity collection of type PpsBrowserItem from the database.
		/// </summary>
		public static PpsBrowserSet Fetch(IEntityAdapter adapter)
		{
			// Passes no filter, so every row of the table is loaded.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches an entity collection of type PpsBrowserItem from the database.
		/// </summary>
		public static PpsBrowserSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList(); 
			parameters.UncommittedSnapshot = uncommittedSnapshot;
		    return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an entity collection of type PpsBrowserSet by using query parameters for filter and sort.
		/// </summary>
		public static PpsBrowserSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsBrowserSet>(parameters);
		}
		#endregion Fetch
		#endregion Methods


		#region Lookup

		/// <summary>
		/// Finds the item with the given id.
		/// </summary>
		public PpsBrowserItem FindItem(System.Int16 iD)
		{
			// The lookup searches the items already in memory, not the database, and returns the
			// first match.
			return FindFirst("ID", iD);
		}
		#endregion Lookup
	} // class PpsBrowserSet
} // namespace
