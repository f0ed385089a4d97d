/*
 * Exposes item operations for printer entities keyed by bericht, mandant, userName and
 * computerName, plus lists filtered by mandant. Each call passes the Adapter held by the
 * EntityFactory base to a static method on the item or set type.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysPrintersFactory : EntityFactory<USysPrintersItem, USysPrintersSet>
	{
		public USysPrintersFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// The key is positional: bericht, mandant, userName, computerName. The three string parts
		/// share a type, so swapping userName and computerName still compiles.
		/// </summary>
		public USysPrintersItem Create(String bericht, Int16 mandant, String userName, String computerName)
		{
			return USysPrintersItem.Create(this.Adapter, bericht, mandant, userName, computerName);
		}
		
		/// <summary>
		/// Defaults uncommittedSnapshot to false.
		/// </summary>
		public USysPrintersItem GetItem(String bericht, Int16 mandant, String userName, String computerName)
		{
			return USysPrintersItem.Fetch(this.Adapter, bericht, mandant, userName, computerName, false);
		}

		public USysPrintersItem GetItem(String bericht, Int16 mandant, String userName, String computerName, Boolean uncommittedSnapshot)
		{
			return USysPrintersItem.Fetch(this.Adapter, bericht, mandant, userName, computerName, uncommittedSnapshot);
		}
		
		public Boolean Delete(String bericht, Int16 mandant, String userName, String computerName)
		{
			return USysPrintersItem.Delete(this.Adapter, bericht, mandant, userName, computerName);
		}

		
		/// <summary>
		/// Lists use mandant alone and leave bericht, userName and computerName unfiltered.
		/// </summary>
		public USysPrintersSet GetList(Int16 mandant)
		{
			return USysPrintersSet.Fetch(this.Adapter, mandant, false);
		}
		
		public USysPrintersSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return USysPrintersSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
