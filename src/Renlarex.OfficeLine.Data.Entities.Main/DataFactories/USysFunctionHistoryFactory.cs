/*
 * Wraps create, fetch, delete and list calls for function-history entities, each forwarding the
 * Adapter held by the EntityFactory base. Single items are reached by an Int32 iD, while lists are
 * filtered by mandant instead.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysFunctionHistoryFactory : EntityFactory<USysFunctionHistoryItem, USysFunctionHistorySet>
	{
		public USysFunctionHistoryFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// Takes no key, while GetItem and Delete require iD. Any iD on the new item is set by
		/// USysFunctionHistoryItem.Create, not by this call.
		/// </summary>
		public USysFunctionHistoryItem Create()
		{
			return USysFunctionHistoryItem.Create(this.Adapter);
		}
		
		public USysFunctionHistoryItem GetItem(Int32 iD)
		{
			return USysFunctionHistoryItem.Fetch(this.Adapter, iD, false);
		}

		public USysFunctionHistoryItem GetItem(Int32 iD, Boolean uncommittedSnapshot)
		{
			return USysFunctionHistoryItem.Fetch(this.Adapter, iD, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int32 iD)
		{
			return USysFunctionHistoryItem.Delete(this.Adapter, iD);
		}

		
		/// <summary>
		/// Lists are narrowed by mandant, not by iD, and pass false for uncommittedSnapshot.
		/// </summary>
		public USysFunctionHistorySet GetList(Int16 mandant)
		{
			return USysFunctionHistorySet.Fetch(this.Adapter, mandant, false);
		}
		
		public USysFunctionHistorySet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return USysFunctionHistorySet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
