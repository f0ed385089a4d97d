using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{

	/// <summary>
	/// Represents a collection of USysMenuItem.
	/// Defines entity definition for the USysMenuItem in the Application database.
	/// </summary>
	[System.Serializable]
	public class USysMenuSet : EntitySet<USysMenuItem>
	{
		#region Properties

		/// <summary>
		/// Gets the entity type that this entity set represents.
		/// </summary>
		public override System.Type EntityType 
		{
			get { return typeof(USysMenuItem); }
		}

		#endregion

		#region Static Methods

		public static USysMenuSet Fetch(IEntityAdapter adapter)
		{
			// Loads all rows as committed data.
			return Fetch(adapter, false);
		}

		public static USysMenuSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        public static USysMenuSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysMenuSet>(parameters);
		}

		public USysMenuItem FindItem(string name)
		{
			// The literal column name must match NameFieldID; the search covers only rows already
			// loaded.
			return base.FindFirst("Name", name);
		}

		#endregion
	}
}
