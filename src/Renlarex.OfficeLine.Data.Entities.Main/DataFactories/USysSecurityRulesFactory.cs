/*
 * Handles rule records keyed by a permission name and a rule name. Every call is passed, with the
 * inherited Adapter, to USysSecurityRulesItem or USysSecurityRulesSet.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class USysSecurityRulesFactory : EntityFactory<USysSecurityRulesItem, USysSecurityRulesSet>
	{
		public USysSecurityRulesFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public USysSecurityRulesItem Create(string permissionName, string ruleName)
		{
			return USysSecurityRulesItem.Create(Adapter, permissionName, ruleName);
		}

		public USysSecurityRulesItem GetItem(string permissionName, string ruleName)
		{
			return USysSecurityRulesItem.Fetch(Adapter, permissionName, ruleName);
		}

		public USysSecurityRulesItem GetItem(string permissionName, string ruleName, bool uncommittedSnapshot)
		{
			return USysSecurityRulesItem.Fetch(Adapter, permissionName, ruleName, uncommittedSnapshot);
		}

		public bool Delete(string permissionName, string ruleName)
		{
			return USysSecurityRulesItem.Delete(Adapter, permissionName, ruleName);
		}

		public USysSecurityRulesSet GetList()
		{
			return USysSecurityRulesSet.Fetch(Adapter);
		}

		public USysSecurityRulesSet GetList(bool uncommittedSnapshot)
		{
			return USysSecurityRulesSet.Fetch(Adapter, uncommittedSnapshot);
		}

		/// <summary>
		/// Lists the rules of one permissionName; with this filter the uncommittedSnapshot flag
		/// must be given explicitly.
		/// </summary>
		public USysSecurityRulesSet GetList(string permissionName, bool uncommittedSnapshot)
		{
			return USysSecurityRulesSet.Fetch(Adapter, permissionName, uncommittedSnapshot);
		}
	}
}
