/*
 * Manages rights records keyed by permission name, option name, a short user type and a user name.
 * The factory has no logic of its own. It puts the inherited Adapter in front of its arguments and
 * calls the static Create, Fetch or Delete of USysSecurityRightsItem, or the Fetch of
 * USysSecurityRightsSet.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class USysSecurityRightsFactory : EntityFactory<USysSecurityRightsItem, USysSecurityRightsSet>
	{
		public USysSecurityRightsFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public USysSecurityRightsItem Create(string permissionName, string optionName, short userType, string userName)
		{
			return USysSecurityRightsItem.Create(Adapter, permissionName, optionName, userType, userName);
		}

		public USysSecurityRightsItem GetItem(string permissionName, string optionName, short userType, string userName)
		{
			return USysSecurityRightsItem.Fetch(Adapter, permissionName, optionName, userType, userName);
		}

		public USysSecurityRightsItem GetItem(string permissionName, string optionName, short userType, string userName, bool uncommittedSnapshot)
		{
			return USysSecurityRightsItem.Fetch(Adapter, permissionName, optionName, userType, userName, uncommittedSnapshot);
		}

		public bool Delete(string permissionName, string optionName, short userType, string userName)
		{
			return USysSecurityRightsItem.Delete(Adapter, permissionName, optionName, userType, userName);
		}

		public USysSecurityRightsSet GetList()
		{
			return USysSecurityRightsSet.Fetch(Adapter);
		}

		public USysSecurityRightsSet GetList(bool uncommittedSnapshot)
		{
			return USysSecurityRightsSet.Fetch(Adapter, uncommittedSnapshot);
		}

		/// <summary>
		/// Filters on permissionName and optionName only; this overload's arguments place no limit
		/// on userType or userName.
		/// </summary>
		public USysSecurityRightsSet GetList(string permissionName, string optionName, bool uncommittedSnapshot)
		{
			return USysSecurityRightsSet.Fetch(Adapter, permissionName, optionName, uncommittedSnapshot);
		}
	}
}
