/*
 * Delegates create, fetch, delete and list calls for doublet-number entities to their item and set
 * types, keyed by the Int16 n. Each call is made with the Adapter held by the base class.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysDoubletsNumbersFactory : EntityFactory<USysDoubletsNumbersItem, USysDoubletsNumbersSet>
	{
		public USysDoubletsNumbersFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// The caller chooses n. Because it is Int16, values outside -32768 to 32767 cannot be
		/// passed.
		/// </summary>
		public USysDoubletsNumbersItem Create(Int16 n)
		{
			return USysDoubletsNumbersItem.Create(this.Adapter, n);
		}
		
		/// <summary>
		/// Shorthand for the two-argument overload with uncommittedSnapshot false.
		/// </summary>
		public USysDoubletsNumbersItem GetItem(Int16 n)
		{
			return USysDoubletsNumbersItem.Fetch(this.Adapter, n, false);
		}

		public USysDoubletsNumbersItem GetItem(Int16 n, Boolean uncommittedSnapshot)
		{
			return USysDoubletsNumbersItem.Fetch(this.Adapter, n, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int16 n)
		{
			return USysDoubletsNumbersItem.Delete(this.Adapter, n);
		}

		
		public USysDoubletsNumbersSet GetList()
		{
			return USysDoubletsNumbersSet.Fetch(this.Adapter, false);
		}
		
		public USysDoubletsNumbersSet GetList(Boolean uncommittedSnapshot)
		{
			return USysDoubletsNumbersSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
