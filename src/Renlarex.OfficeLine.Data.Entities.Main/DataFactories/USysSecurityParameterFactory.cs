/*
 * Serves security parameter records keyed by an int parameterID. Each call goes, with the Adapter
 * from the EntityFactory base, to static members of USysSecurityParameterItem or
 * USysSecurityParameterSet, and their result is returned as is.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class USysSecurityParameterFactory : EntityFactory<USysSecurityParameterItem, USysSecurityParameterSet>
	{
		public USysSecurityParameterFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public USysSecurityParameterItem Create()
		{
			return USysSecurityParameterItem.Create(Adapter);
		}

		public USysSecurityParameterItem GetItem(int parameterID)
		{
			return USysSecurityParameterItem.Fetch(Adapter, parameterID);
		}

		public USysSecurityParameterItem GetItem(int parameterID, bool uncommittedSnapshot)
		{
			return USysSecurityParameterItem.Fetch(Adapter, parameterID, uncommittedSnapshot);
		}

		public bool Delete(int parameterID)
		{
			return USysSecurityParameterItem.Delete(Adapter, parameterID);
		}

		public USysSecurityParameterSet GetList()
		{
			return USysSecurityParameterSet.Fetch(Adapter);
		}

		public USysSecurityParameterSet GetList(bool uncommittedSnapshot)
		{
			return USysSecurityParameterSet.Fetch(Adapter, uncommittedSnapshot);
		}

		/// <summary>
		/// Filters by a permission name and rule name pair rather than by parameterID, so a caller
		/// can reach the list without knowing any parameter IDs.
		/// </summary>
		public USysSecurityParameterSet GetList(string permissionName, string ruleName, bool uncommittedSnapshot)
		{
			return USysSecurityParameterSet.Fetch(Adapter, permissionName, ruleName, uncommittedSnapshot);
		}
	}
}
