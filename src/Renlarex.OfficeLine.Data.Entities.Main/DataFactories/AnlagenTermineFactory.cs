/*
 * Forwards create, load, delete and list requests for AnlagenTermineItem records to static methods
 * on AnlagenTermineItem and AnlagenTermineSet, together with the base class's Adapter. Items are
 * read and deleted by anlage, iD and mandant.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class AnlagenTermineFactory : EntityFactory<AnlagenTermineItem, AnlagenTermineSet> {
		public AnlagenTermineFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		/// <summary>
		/// Create takes only anlage and mandant and passes no iD, so the caller of this method does
		/// not choose the iD.
		/// </summary>
		public AnlagenTermineItem Create(String anlage, Int16 mandant)
		{
			return AnlagenTermineItem.Create(this.Adapter, anlage, mandant);
		}

		public AnlagenTermineItem GetItem(String anlage, Int32 iD, Int16 mandant)
		{
			return AnlagenTermineItem.Fetch(this.Adapter, anlage, iD, mandant, false);
		}

		public AnlagenTermineItem GetItem(String anlage, Int32 iD, Int16 mandant, bool uncommittedSnapshot)
		{
			return AnlagenTermineItem.Fetch(this.Adapter, anlage, iD, mandant, uncommittedSnapshot);
		}

		public bool Delete(String anlage, Int32 iD, Int16 mandant)
		{
			return AnlagenTermineItem.Delete(this.Adapter, anlage, iD, mandant);
		}

		public AnlagenTermineSet GetList(Int16 mandant)
		{
			return AnlagenTermineSet.Fetch(this.Adapter, mandant, false);
		}

		public AnlagenTermineSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return AnlagenTermineSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// Adds anlage as a leading argument to the set fetch, next to mandant and the flag.
		/// </summary>
		public AnlagenTermineSet GetList(string anlage, Int16 mandant, bool uncommittedSnapshot)
		{
			return AnlagenTermineSet.Fetch(this.Adapter, anlage, mandant, uncommittedSnapshot);
		}
	}
}
