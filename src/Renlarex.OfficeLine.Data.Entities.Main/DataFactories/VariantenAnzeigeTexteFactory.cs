/*
 * Serves records keyed by an int auspraegungID and an Int16 mandant. Each call goes, with the
 * inherited Adapter, to VariantenAnzeigeTexteItem or VariantenAnzeigeTexteSet, and their result is
 * returned unchanged.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class VariantenAnzeigeTexteFactory : EntityFactory<VariantenAnzeigeTexteItem, VariantenAnzeigeTexteSet>
	{
		public VariantenAnzeigeTexteFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public VariantenAnzeigeTexteItem Create(int auspraegungID, Int16 mandant)
		{
			return VariantenAnzeigeTexteItem.Create(Adapter, auspraegungID, mandant);
		}

		public VariantenAnzeigeTexteItem GetItem(int auspraegungID, Int16 mandant)
		{
			return VariantenAnzeigeTexteItem.Fetch(Adapter, auspraegungID, mandant);
		}

		public VariantenAnzeigeTexteItem GetItem(int auspraegungID, Int16 mandant, bool uncommittedSnapshot)
		{
			return VariantenAnzeigeTexteItem.Fetch(Adapter, auspraegungID, mandant, uncommittedSnapshot);
		}

		public bool Delete(int auspraegungID, Int16 mandant)
		{
			return VariantenAnzeigeTexteItem.Delete(Adapter, auspraegungID, mandant);
		}

		/// <summary>
		/// The list is filtered only by mandant; this factory has no list per auspraegungID.
		/// </summary>
		public VariantenAnzeigeTexteSet GetList(Int16 mandant)
		{
			return VariantenAnzeigeTexteSet.Fetch(Adapter, mandant);
		}

		public VariantenAnzeigeTexteSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return VariantenAnzeigeTexteSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
