/*
 * Serves setup records addressed by a three-part key made of tree, token and property strings.
 * Each call goes, with the inherited Adapter, to USysSetupItem or USysSetupSet, and their result
 * is returned.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	public class USysSetupFactory : EntityFactory<USysSetupItem, USysSetupSet>
	{
		public USysSetupFactory(IEntityAdapter adapter) : base(adapter)
		{

		}
		//------- Public Methods -------------

		public USysSetupItem Create(string tree, string token, string property)
		{
			return USysSetupItem.Create(Adapter, tree, token, property);
		}

		public USysSetupItem GetItem(string tree, string token, string property)
		{
			return USysSetupItem.Fetch(Adapter, tree, token, property);
		}

		public USysSetupItem GetItem(string tree, string token, string property, bool uncommittedSnapshot)
		{
			return USysSetupItem.Fetch(Adapter, tree, token, property, uncommittedSnapshot);
		}

		public bool Delete(string tree, string token, string property)
		{
			return USysSetupItem.Delete(Adapter, tree, token, property);
		}

		public USysSetupSet GetList()
		{
			return USysSetupSet.Fetch(Adapter);
		}

		public USysSetupSet GetList(bool uncommittedSnapshot)
		{
			return USysSetupSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
}
