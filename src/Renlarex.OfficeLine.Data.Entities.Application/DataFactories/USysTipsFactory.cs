/*
 * Exposes tip-record operations bound to one adapter. Each method forwards its key and the base
 * class's Adapter to the matching static member of USysTipsItem or USysTipsSet, so callers need
 * not pass the adapter on every call.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	using Renlarex.OfficeLine.Data.Entities.Application;

	public class USysTipsFactory: EntityFactory<USysTipsItem, USysTipsSet>
	{
		public USysTipsFactory(IEntityAdapter adapter) : base(adapter) { }

		public USysTipsItem Create(int iD)
		{
			return USysTipsItem.Create(Adapter, iD);
		}

		public USysTipsItem GetItem(int iD)
		{
			return USysTipsItem.Fetch(Adapter, iD);
		}

		public USysTipsItem GetItem(int iD, bool uncommittedSnapshot)
		{
			return USysTipsItem.Fetch(Adapter, iD, uncommittedSnapshot);
		}

		public bool Delete(int iD)
		{
			return USysTipsItem.Delete(Adapter, iD);
		}

		public USysTipsSet GetList()
		{
			return USysTipsSet.Fetch(Adapter);
		}

		public USysTipsSet GetList(bool uncommittedSnapshot)
		{
			return USysTipsSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
