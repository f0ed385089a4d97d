using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents the container items of entity
	/// object 'Main.LagerbewegungsartenItem'.
	/// </summary>
	[Serializable]
	public class LagerbewegungsartenSet : EntitySet<LagerbewegungsartenItem>
	{
		/// <summary>
		/// Initializes a new instance of the LagerbewegungsartenSet class.
		/// </summary>
		public LagerbewegungsartenSet()
		{
		}
		public override Type EntityType
		{
			get { return typeof(LagerbewegungsartenItem); }
		}

		#region Static Methods

		/// <summary>
		/// Fetches a set of LagerbewegungsartenSet.
		/// </summary>
		public static LagerbewegungsartenSet Fetch(IEntityAdapter adapter)
		{
			// No company filter: movement types are loaded for all companies at once.
			return LagerbewegungsartenSet.Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches a set of LagerbewegungsartenSet.
		/// </summary>
		public static LagerbewegungsartenSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// Only the isolation setting is set; with no clause the query returns every movement
			// type.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			return LagerbewegungsartenSet.Fetch(adapter, parameters);	
		}

		/// <summary>
		/// Fetches a set of entities with a specific query.
		/// </summary>
		public static LagerbewegungsartenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<LagerbewegungsartenSet>(parameters);
		}
		#endregion

		#region Public Methods

		/// <summary>
		/// Searches a specific item in this set.
		/// </summary>
		public LagerbewegungsartenItem FindItem(String bewegungsart)
		{
			// Single-key lookup within the already loaded set; no database access takes place.
			return this.FindFirst(LagerbewegungsartenItem.BewegungsartFieldID, bewegungsart);
		}

		#endregion
	}
}
