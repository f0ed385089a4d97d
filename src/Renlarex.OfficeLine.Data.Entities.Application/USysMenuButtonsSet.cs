using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{

	/// <summary>
	/// Represents a collection of USysMenuButtonsItem.
	/// Defines entity definition for the USysMenuButtonsItem in the Application database.
	/// </summary>
	[System.Serializable]
	public class USysMenuButtonsSet : EntitySet<USysMenuButtonsItem>
	{
		#region Properties

		/// <summary>
		/// Gets the entity type that this entity set represents.
		/// </summary>
		public override System.Type EntityType 
		{
			get { return typeof(USysMenuButtonsItem); }
		}

		#endregion

		#region Static Methods

		public static USysMenuButtonsSet Fetch(IEntityAdapter adapter)
		{
			// An empty parameter list loads the whole table as committed data.
			return Fetch(adapter, false);
		}

		public static USysMenuButtonsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        public static USysMenuButtonsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysMenuButtonsSet>(parameters);
		}

		public USysMenuButtonsItem FindItem(string menuID)
		{
			// The column name is written as a literal; it must stay equal to MenuIDFieldID.
			return base.FindFirst("MenuID", menuID);
		}

		#endregion
	}
}
