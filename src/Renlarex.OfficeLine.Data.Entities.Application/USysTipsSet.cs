/*
 * Holds a collection of tip items and loads it through the adapter with no filter other than the
 * optional uncommitted-snapshot flag; FindItem then picks one loaded item by ID.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application
{
	using System;
	using Renlarex.OfficeLine.Data.Entities.Application.DataFactories;


	[Serializable]
	public class USysTipsSet : EntitySet<USysTipsItem>
	{
		public USysTipsSet()
		{
		}

		public override Type EntityType
		{
			get { return typeof(USysTipsItem); }
		}

		public static USysTipsSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		public static USysTipsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			Data.QueryParameterList parameters = new Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static USysTipsSet Fetch(IEntityAdapter adapter, Data.QueryParameterList parameters)
		{
			return adapter.Fetch<USysTipsSet>(parameters);
		}

		/// <summary>
		/// Searches only the items already in this set, matching on the ID field name taken from
		/// USysTipsItem.
		/// </summary>
		public USysTipsItem FindItem(int iD)
		{
			return this.FindFirst(USysTipsItem.IDFieldID, iD);
		}
	}
}
