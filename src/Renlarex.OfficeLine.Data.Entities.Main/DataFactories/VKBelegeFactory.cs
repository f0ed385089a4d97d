/*
 * Handles records keyed by an int belID together with an Int16 mandant, forwarding each call with
 * the inherited Adapter to VKBelegeItem or VKBelegeSet.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class VKBelegeFactory : EntityFactory<VKBelegeItem, VKBelegeSet>
	{
		public VKBelegeFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public VKBelegeItem Create(int belID, Int16 mandant)
		{
			return VKBelegeItem.Create(Adapter, belID, mandant);
		}

		public VKBelegeItem GetItem(int belID, Int16 mandant)
		{
			return VKBelegeItem.Fetch(Adapter, belID, mandant);
		}

		public VKBelegeItem GetItem(int belID, Int16 mandant, bool uncommittedSnapshot)
		{
			return VKBelegeItem.Fetch(Adapter, belID, mandant, uncommittedSnapshot);
		}

		public bool Delete(int belID, Int16 mandant)
		{
			return VKBelegeItem.Delete(Adapter, belID, mandant);
		}

		/// <summary>
		/// Every list needs a mandant; no overload spans all mandants.
		/// </summary>
		public VKBelegeSet GetList(Int16 mandant)
		{
			return VKBelegeSet.Fetch(Adapter, mandant);
		}

		public VKBelegeSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return VKBelegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
