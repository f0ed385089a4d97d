/*
 * Gives access to form-restriction records identified by four values: form name, control key, a
 * short user type and a user name. Each method passes those values in that order, after the
 * Adapter from the EntityFactory base, to static members of USysSecurityFormRestrictionsItem or
 * USysSecurityFormRestrictionsSet, and returns what they return.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class USysSecurityFormRestrictionsFactory : EntityFactory<USysSecurityFormRestrictionsItem, USysSecurityFormRestrictionsSet>
	{
		public USysSecurityFormRestrictionsFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public USysSecurityFormRestrictionsItem Create(string formName, string controlKey, short userType, string userName)
		{
			return USysSecurityFormRestrictionsItem.Create(Adapter, formName, controlKey, userType, userName);
		}

		public USysSecurityFormRestrictionsItem GetItem(string formName, string controlKey, short userType, string userName)
		{
			return USysSecurityFormRestrictionsItem.Fetch(Adapter, formName, controlKey, userType, userName);
		}

		public USysSecurityFormRestrictionsItem GetItem(string formName, string controlKey, short userType, string userName, bool uncommittedSnapshot)
		{
			return USysSecurityFormRestrictionsItem.Fetch(Adapter, formName, controlKey, userType, userName, uncommittedSnapshot);
		}

		public bool Delete(string formName, string controlKey, short userType, string userName)
		{
			return USysSecurityFormRestrictionsItem.Delete(Adapter, formName, controlKey, userType, userName);
		}

		public USysSecurityFormRestrictionsSet GetList()
		{
			return USysSecurityFormRestrictionsSet.Fetch(Adapter);
		}

		public USysSecurityFormRestrictionsSet GetList(bool uncommittedSnapshot)
		{
			return USysSecurityFormRestrictionsSet.Fetch(Adapter, uncommittedSnapshot);
		}

		/// <summary>
		/// Filters on formName and controlKey only; userType and userName are not among this
		/// query's arguments.
		/// </summary>
		public USysSecurityFormRestrictionsSet GetList(string formName, string controlKey, bool uncommittedSnapshot)
		{
			return USysSecurityFormRestrictionsSet.Fetch(Adapter, formName, controlKey, uncommittedSnapshot);
		}
	}
}
