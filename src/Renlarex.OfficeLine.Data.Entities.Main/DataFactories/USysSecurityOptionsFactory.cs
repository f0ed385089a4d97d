/*
 * Wraps option records keyed by a permission name and an option name. Each call goes, with the
 * inherited Adapter, to the static Create, Fetch and Delete of USysSecurityOptionsItem or to
 * USysSecurityOptionsSet.Fetch. The class declares no fields, so its methods need no particular
 * call order.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class USysSecurityOptionsFactory : EntityFactory<USysSecurityOptionsItem, USysSecurityOptionsSet>
	{
		public USysSecurityOptionsFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public USysSecurityOptionsItem Create(string permissionName, string optionName)
		{
			return USysSecurityOptionsItem.Create(Adapter, permissionName, optionName);
		}

		public USysSecurityOptionsItem GetItem(string permissionName, string optionName)
		{
			return USysSecurityOptionsItem.Fetch(Adapter, permissionName, optionName);
		}

		public USysSecurityOptionsItem GetItem(string permissionName, string optionName, bool uncommittedSnapshot)
		{
			return USysSecurityOptionsItem.Fetch(Adapter, permissionName, optionName, uncommittedSnapshot);
		}

		public bool Delete(string permissionName, string optionName)
		{
			return USysSecurityOptionsItem.Delete(Adapter, permissionName, optionName);
		}

		public USysSecurityOptionsSet GetList()
		{
			return USysSecurityOptionsSet.Fetch(Adapter);
		}

		public USysSecurityOptionsSet GetList(bool uncommittedSnapshot)
		{
			return USysSecurityOptionsSet.Fetch(Adapter, uncommittedSnapshot);
		}

		/// <summary>
		/// Lists the options of one permissionName, the first key part that GetItem uses.
		/// </summary>
		public USysSecurityOptionsSet GetList(string permissionName, bool uncommittedSnapshot)
		{
			return USysSecurityOptionsSet.Fetch(Adapter, permissionName, uncommittedSnapshot);
		}
	}
}
