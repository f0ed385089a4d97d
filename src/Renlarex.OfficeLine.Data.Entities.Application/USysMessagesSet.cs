using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{

	/// <summary>
	/// Represents a collection of USysMessagesItem.
	/// Defines entity definition for the USysMessagesItem in the Application database.
	/// </summary>
	[System.Serializable]
	public class USysMessagesSet : EntitySet<USysMessagesItem>
	{
		#region Properties

		/// <summary>
		/// Gets the entity type that this entity set represents.
		/// </summary>
		public override System.Type EntityType 
		{
			get { return typeof(USysMessagesItem); }
		}

		#endregion

		#region Static Methods

		public static USysMessagesSet Fetch(IEntityAdapter adapter)
		{
			// Loads all messages as committed data.
			return Fetch(adapter, false);
		}

		public static USysMessagesSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        public static USysMessagesSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<USysMessagesSet>(parameters);
		}

		public USysMessagesItem FindItem(int iD)
		{
			// Searches only the loaded rows; the literal "ID" must match IDFieldID, and iD is
			// boxed as an int.
			return base.FindFirst("ID", iD);
		}

		#endregion
	}
}
