/*
 * Forwards create, load, delete and list requests for AnsprechpartnerZuordnungItem records to
 * static methods on the item and set types, passing the Adapter from the EntityFactory base first.
 * An item is keyed by adresse, typ and mandant, in that order.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class AnsprechpartnerZuordnungFactory : EntityFactory<AnsprechpartnerZuordnungItem, AnsprechpartnerZuordnungSet> {
		public AnsprechpartnerZuordnungFactory(IEntityAdapter adapter)
			: base(adapter)
		{

		}

		public AnsprechpartnerZuordnungItem Create(Int32 adresse, Int32 typ, Int16 mandant)
		{
			return AnsprechpartnerZuordnungItem.Create(this.Adapter, adresse, typ, mandant);
		}

		/// <summary>
		/// Passes false as uncommittedSnapshot.
		/// </summary>
		public AnsprechpartnerZuordnungItem GetItem(Int32 adresse, Int32 typ, Int16 mandant)
		{
			return AnsprechpartnerZuordnungItem.Fetch(this.Adapter, adresse, typ, mandant, false);
		}

		public AnsprechpartnerZuordnungItem GetItem(Int32 adresse, Int32 typ, Int16 mandant, bool uncommittedSnapshot)
		{
			return AnsprechpartnerZuordnungItem.Fetch(this.Adapter, adresse, typ, mandant, uncommittedSnapshot);
		}

		public bool Delete(Int32 adresse, Int32 typ, Int16 mandant)
		{
			return AnsprechpartnerZuordnungItem.Delete(this.Adapter, adresse, typ, mandant);
		}

		public AnsprechpartnerZuordnungSet GetList(Int16 mandant)
		{
			return AnsprechpartnerZuordnungSet.Fetch(this.Adapter, mandant, false);
		}

		public AnsprechpartnerZuordnungSet GetList(Int16 mandant, bool uncommittedSnapshot)
		{
			return AnsprechpartnerZuordnungSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}

		/// <summary>
		/// The leading int is named ansprechpartner rather than adresse or typ. It must not be
		/// mixed up with the key parts that Create and GetItem take.
		/// </summary>
		public AnsprechpartnerZuordnungSet GetList(int ansprechpartner, Int16 mandant, bool uncommittedSnapshot)
		{
			return AnsprechpartnerZuordnungSet.Fetch(this.Adapter, ansprechpartner, mandant, uncommittedSnapshot);
		}
	}
}
