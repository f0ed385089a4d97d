/*
 * Gives access to records keyed by one kennzeichen string, forwarding every call with the
 * inherited Adapter to VKBelegartenItem or VKBelegartenSet.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class VKBelegartenFactory : EntityFactory<VKBelegartenItem, VKBelegartenSet>
	{
		public VKBelegartenFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public VKBelegartenItem Create(string kennzeichen)
		{
			return VKBelegartenItem.Create(Adapter, kennzeichen);
		}

		public VKBelegartenItem GetItem(string kennzeichen)
		{
			return VKBelegartenItem.Fetch(Adapter, kennzeichen);
		}

		public VKBelegartenItem GetItem(string kennzeichen, bool uncommittedSnapshot)
		{
			return VKBelegartenItem.Fetch(Adapter, kennzeichen, uncommittedSnapshot);
		}

		public bool Delete(string kennzeichen)
		{
			return VKBelegartenItem.Delete(Adapter, kennzeichen);
		}

		/// <summary>
		/// Unlike the VKBelege factory, no mandant is taken here, so the list is fetched with the
		/// adapter alone.
		/// </summary>
		public VKBelegartenSet GetList()
		{
			return VKBelegartenSet.Fetch(Adapter);
		}

		public VKBelegartenSet GetList(bool uncommittedSnapshot)
		{
			return VKBelegartenSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
