/*
 * Exposes the form-options records, keyed by a form name and a control key, through one factory
 * object. Each method adds the Adapter held by the EntityFactory base to its arguments and calls
 * the static Create, Fetch or Delete on USysSecurityFormOptionsItem, or the static Fetch on
 * USysSecurityFormOptionsSet. It returns that result unchanged.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class USysSecurityFormOptionsFactory : EntityFactory<USysSecurityFormOptionsItem, USysSecurityFormOptionsSet>
	{
		/// <summary>
		/// The adapter goes only to the base class, and none of the methods here take an adapter of
		/// their own: every call uses the inherited Adapter.
		/// </summary>
		public USysSecurityFormOptionsFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public USysSecurityFormOptionsItem Create(string formName, string controlKey)
		{
			return USysSecurityFormOptionsItem.Create(Adapter, formName, controlKey);
		}

		public USysSecurityFormOptionsItem GetItem(string formName, string controlKey)
		{
			return USysSecurityFormOptionsItem.Fetch(Adapter, formName, controlKey);
		}

		/// <summary>
		/// Does the same lookup as the two-key overload and passes the uncommittedSnapshot flag
		/// straight through to Fetch.
		/// </summary>
		public USysSecurityFormOptionsItem GetItem(string formName, string controlKey, bool uncommittedSnapshot)
		{
			return USysSecurityFormOptionsItem.Fetch(Adapter, formName, controlKey, uncommittedSnapshot);
		}

		public bool Delete(string formName, string controlKey)
		{
			return USysSecurityFormOptionsItem.Delete(Adapter, formName, controlKey);
		}

		public USysSecurityFormOptionsSet GetList()
		{
			return USysSecurityFormOptionsSet.Fetch(Adapter);
		}

		public USysSecurityFormOptionsSet GetList(bool uncommittedSnapshot)
		{
			return USysSecurityFormOptionsSet.Fetch(Adapter, uncommittedSnapshot);
		}

		/// <summary>
		/// Narrows the list to one formName; this overload has no default for the flag, so a caller
		/// filtering by form must give it.
		/// </summary>
		public USysSecurityFormOptionsSet GetList(string formName, bool uncommittedSnapshot)
		{
			return USysSecurityFormOptionsSet.Fetch(Adapter, formName, uncommittedSnapshot);
		}
	}
}
