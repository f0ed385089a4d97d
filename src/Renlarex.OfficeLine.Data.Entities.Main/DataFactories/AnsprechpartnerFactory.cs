/*
 * Creates, loads, deletes and lists AnsprechpartnerItem records by handing each call, with the
 * base class's Adapter, to static methods on AnsprechpartnerItem and AnsprechpartnerSet. An item
 * is keyed by an Int32 nummer and an Int16 mandant.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class AnsprechpartnerFactory : EntityFactory<AnsprechpartnerItem, AnsprechpartnerSet> {
		public AnsprechpartnerFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public AnsprechpartnerItem Create(Int32 nummer, Int16 mandant)
		{
			return AnsprechpartnerItem.Create(this.Adapter, nummer, mandant);
		}

		public AnsprechpartnerItem GetItem(Int32 nummer, Int16 mandant)
		{
			return AnsprechpartnerItem.Fetch(this.Adapter, nummer, mandant, false);
		}

		public AnsprechpartnerItem GetItem(Int32 nummer, Int16 mandant, bool uncommittedSnapshot)
		{
			return AnsprechpartnerItem.Fetch(this.Adapter, nummer, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 nummer, Int16 mandant)
		{
			return AnsprechpartnerItem.Delete(this.Adapter, nummer, mandant);
		}

		public AnsprechpartnerSet GetList(Int16 mandant)
		{
			return AnsprechpartnerSet.Fetch(this.Adapter, mandant, false);
		}

		public AnsprechpartnerSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return AnsprechpartnerSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Takes an int adresse in front of mandant. With literal arguments such as GetList(5, 1,
		/// true), the three-argument count selects this overload over GetList(Int16, bool).
		/// </summary>
		public AnsprechpartnerSet GetList(int adresse, Int16 mandant, bool uncommittedSnapshot)
		{
			return AnsprechpartnerSet.Fetch(this.Adapter, adresse, mandant, uncommittedSnapshot);
		}
	}
}
