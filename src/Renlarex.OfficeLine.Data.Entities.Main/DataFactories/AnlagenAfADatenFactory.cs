/*
 * Gives callers one place to create, load, delete and list AnlagenAfADatenItem records through the
 * Adapter of the EntityFactory base. Each method hands its arguments unchanged to a static method
 * on AnlagenAfADatenItem or AnlagenAfADatenSet. An item is addressed by five key parts in the
 * order anlage, jahr, kreis, art, mandant, and every call must keep that order.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class AnlagenAfADatenFactory : EntityFactory<AnlagenAfADatenItem, AnlagenAfADatenSet> {
		public AnlagenAfADatenFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public AnlagenAfADatenItem Create(System.String anlage, Int16 jahr, Int16 kreis, Int16 art, Int16 mandant)
		{
			return AnlagenAfADatenItem.Create(this.Adapter, anlage, jahr, kreis, art, mandant);
		}

		/// <summary>
		/// The short overload passes false as uncommittedSnapshot, so GetItem(a, j, k, r, m) makes
		/// the same call as GetItem(a, j, k, r, m, false).
		/// </summary>
		public AnlagenAfADatenItem GetItem(System.String anlage, Int16 jahr, Int16 kreis, Int16 art, Int16 mandant)
		{
			return AnlagenAfADatenItem.Fetch(this.Adapter, anlage, jahr, kreis, art, mandant, false);
		}

		public AnlagenAfADatenItem GetItem(System.String anlage, Int16 jahr, Int16 kreis, Int16 art, Int16 mandant, bool uncommittedSnapshot)
		{
			return AnlagenAfADatenItem.Fetch(this.Adapter, anlage, jahr, kreis, art, mandant, uncommittedSnapshot);
		}

		public bool Delete(System.String anlage, Int16 jahr, Int16 kreis, Int16 art, Int16 mandant)
		{
			return AnlagenAfADatenItem.Delete(this.Adapter, anlage, jahr, kreis, art, mandant);
		}

		public AnlagenAfADatenSet GetList(Int16 mandant)
		{
			return AnlagenAfADatenSet.Fetch(this.Adapter, mandant, false);
		}

		public AnlagenAfADatenSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return AnlagenAfADatenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Unlike the other list methods, this one takes no mandant and has no overload without the
		/// flag.
		/// </summary>
		public AnlagenAfADatenSet GetListByAfAMethoden(string afAMethode,bool uncommittedSnapshot)
		{
			return AnlagenAfADatenSet.FetchByAfAMethoden(this.Adapter, afAMethode, uncommittedSnapshot);
		}

		public AnlagenAfADatenSet GetListByAnlagen(string anlage, Int16 mandant, bool uncommittedSnapshot)
		{
			return AnlagenAfADatenSet.FetchByAnlagen(this.Adapter, anlage, mandant, uncommittedSnapshot);
		}

	}
}
