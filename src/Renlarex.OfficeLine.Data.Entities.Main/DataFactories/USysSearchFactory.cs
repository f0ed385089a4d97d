/*
 * Forwards create, fetch, delete and list calls for search entities, passing the Adapter held by
 * the EntityFactory base. Items are keyed by an Int32 iD, while lists are filtered by mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysSearchFactory : EntityFactory<USysSearchItem, USysSearchSet>
	{
		public USysSearchFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// The caller provides iD, unlike the archive configuration and function history factories,
		/// whose Create takes no key.
		/// </summary>
		public USysSearchItem Create(Int32 iD)
		{
			return USysSearchItem.Create(this.Adapter, iD);
		}
		
		public USysSearchItem GetItem(Int32 iD)
		{
			return USysSearchItem.Fetch(this.Adapter, iD, false);
		}

		public USysSearchItem GetItem(Int32 iD, Boolean uncommittedSnapshot)
		{
			return USysSearchItem.Fetch(this.Adapter, iD, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int32 iD)
		{
			return USysSearchItem.Delete(this.Adapter, iD);
		}

		
		/// <summary>
		/// Lists by mandant, not by iD, defaulting uncommittedSnapshot to false.
		/// </summary>
		public USysSearchSet GetList(Int16 mandant)
		{
			return USysSearchSet.Fetch(this.Adapter, mandant, false);
		}
		
		public USysSearchSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return USysSearchSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
