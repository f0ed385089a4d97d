/*
 * Routes create, fetch, delete and list calls for security-client entities to static methods on
 * the item and set types, passing along the base class's Adapter. Items use a three-part key of
 * clientNr, userType and userName. Lists take no filter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysSecurityClientsFactory : EntityFactory<USysSecurityClientsItem, USysSecurityClientsSet>
	{
		public USysSecurityClientsFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// clientNr and userType are both Int16 and positional, so passing them swapped compiles
		/// but names another row. Every method here keeps the order clientNr, userType, userName.
		/// </summary>
		public USysSecurityClientsItem Create(Int16 clientNr, Int16 userType, String userName)
		{
			return USysSecurityClientsItem.Create(this.Adapter, clientNr, userType, userName);
		}
		
		/// <summary>
		/// Passes false for uncommittedSnapshot.
		/// </summary>
		public USysSecurityClientsItem GetItem(Int16 clientNr, Int16 userType, String userName)
		{
			return USysSecurityClientsItem.Fetch(this.Adapter, clientNr, userType, userName, false);
		}

		public USysSecurityClientsItem GetItem(Int16 clientNr, Int16 userType, String userName, Boolean uncommittedSnapshot)
		{
			return USysSecurityClientsItem.Fetch(this.Adapter, clientNr, userType, userName, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int16 clientNr, Int16 userType, String userName)
		{
			return USysSecurityClientsItem.Delete(this.Adapter, clientNr, userType, userName);
		}

		
		/// <summary>
		/// Returns the full set, not narrowed to one client number.
		/// </summary>
		public USysSecurityClientsSet GetList()
		{
			return USysSecurityClientsSet.Fetch(this.Adapter, false);
		}
		
		public USysSecurityClientsSet GetList(Boolean uncommittedSnapshot)
		{
			return USysSecurityClientsSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
