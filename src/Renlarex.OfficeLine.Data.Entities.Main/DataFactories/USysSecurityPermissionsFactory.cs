/*
 * Reads, creates and deletes permission records identified by a single permissionName. Each method
 * hands the name and the inherited Adapter to USysSecurityPermissionsItem or
 * USysSecurityPermissionsSet and returns their result unchanged.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class USysSecurityPermissionsFactory : EntityFactory<USysSecurityPermissionsItem, USysSecurityPermissionsSet>
	{
		public USysSecurityPermissionsFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public USysSecurityPermissionsItem Create(string permissionName)
		{
			return USysSecurityPermissionsItem.Create(Adapter, permissionName);
		}

		public USysSecurityPermissionsItem GetItem(string permissionName)
		{
			return USysSecurityPermissionsItem.Fetch(Adapter, permissionName);
		}

		public USysSecurityPermissionsItem GetItem(string permissionName, bool uncommittedSnapshot)
		{
			return USysSecurityPermissionsItem.Fetch(Adapter, permissionName, uncommittedSnapshot);
		}

		/// <summary>
		/// Returns the bool from USysSecurityPermissionsItem.Delete without checking it; what a
		/// false result means is left to the caller.
		/// </summary>
		public bool Delete(string permissionName)
		{
			return USysSecurityPermissionsItem.Delete(Adapter, permissionName);
		}

		public USysSecurityPermissionsSet GetList()
		{
			return USysSecurityPermissionsSet.Fetch(Adapter);
		}

		/// <summary>
		/// This factory has no filtered list; this overload only adds the uncommittedSnapshot flag
		/// to the full list.
		/// </summary>
		public USysSecurityPermissionsSet GetList(bool uncommittedSnapshot)
		{
			return USysSecurityPermissionsSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
