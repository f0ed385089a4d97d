/*
 * Serves records keyed by an Int16 mandant, an int versandID and an int belId, forwarding each
 * call with the inherited Adapter to VersandBelegeVKBelegeItem or VersandBelegeVKBelegeSet.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class VersandBelegeVKBelegeFactory : EntityFactory<VersandBelegeVKBelegeItem, VersandBelegeVKBelegeSet>
	{
		public VersandBelegeVKBelegeFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public VersandBelegeVKBelegeItem Create(Int16 mandant, int versandID, int belId)
		{
			return VersandBelegeVKBelegeItem.Create(Adapter, mandant, versandID, belId);
		}

		public VersandBelegeVKBelegeItem GetItem(Int16 mandant, int versandID, int belId)
		{
			return VersandBelegeVKBelegeItem.Fetch(Adapter, mandant, versandID, belId);
		}

		public VersandBelegeVKBelegeItem GetItem(Int16 mandant, int versandID, int belId, bool uncommittedSnapshot)
		{
			return VersandBelegeVKBelegeItem.Fetch(Adapter, mandant, versandID, belId, uncommittedSnapshot);
		}

		public bool Delete(Int16 mandant, int versandID, int belId)
		{
			return VersandBelegeVKBelegeItem.Delete(Adapter, mandant, versandID, belId);
		}

		/// <summary>
		/// Lists are filtered only by mandant.
		/// </summary>
		public VersandBelegeVKBelegeSet GetList(Int16 mandant)
		{
			return VersandBelegeVKBelegeSet.Fetch(Adapter, mandant);
		}

		public VersandBelegeVKBelegeSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return VersandBelegeVKBelegeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
