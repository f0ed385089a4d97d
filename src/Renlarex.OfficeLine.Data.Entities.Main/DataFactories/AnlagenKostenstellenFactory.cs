/*
 * Forwards create, load, delete and list requests for AnlagenKostenstellenItem records to static
 * methods on the item and set types, always passing the Adapter from the EntityFactory base first.
 * Items are keyed by anlage, periode and mandant, where periode is an Int32 and mandant is an
 * Int16.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class AnlagenKostenstellenFactory : EntityFactory<AnlagenKostenstellenItem, AnlagenKostenstellenSet> {
		public AnlagenKostenstellenFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public AnlagenKostenstellenItem Create(System.String anlage, Int32 periode, Int16 mandant)
		{
			return AnlagenKostenstellenItem.Create(this.Adapter, anlage, periode, mandant);
		}

		public AnlagenKostenstellenItem GetItem(System.String anlage, Int32 periode, Int16 mandant)
		{
			return AnlagenKostenstellenItem.Fetch(this.Adapter, anlage, periode, mandant, false);
		}

		public AnlagenKostenstellenItem GetItem(System.String anlage, Int32 periode, Int16 mandant, bool uncommittedSnapshot)
		{
			return AnlagenKostenstellenItem.Fetch(this.Adapter, anlage, periode, mandant, uncommittedSnapshot);
		}

		public bool Delete(System.String anlage, Int32 periode, Int16 mandant)
		{
			return AnlagenKostenstellenItem.Delete(this.Adapter, anlage, periode, mandant);
		}

		public AnlagenKostenstellenSet GetList(Int16 mandant)
		{
			return AnlagenKostenstellenSet.Fetch(this.Adapter, mandant, false);
		}

		public AnlagenKostenstellenSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return AnlagenKostenstellenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Adds anlage as a leading string argument to the set fetch. That extra first parameter
		/// sets it apart from GetList(Int16, bool), so both overloads resolve without ambiguity.
		/// </summary>
		public AnlagenKostenstellenSet GetList(string anlage, Int16 mandant, bool uncommittedSnapshot)
		{
			return AnlagenKostenstellenSet.Fetch(this.Adapter, anlage, mandant, uncommittedSnapshot);
		}
	}
}
