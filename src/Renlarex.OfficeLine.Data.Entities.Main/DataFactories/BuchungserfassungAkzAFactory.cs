/*
 * Forwards calls for records keyed by tan, tanArchiv, ktoKo, akz and mandant to
 * BuchungserfassungAkzAItem, and lists filtered by mandant to BuchungserfassungAkzASet, with the
 * inherited Adapter in front. Its key is the BuchungserfassungA key with ktoKo and akz added.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	#region DataFactory derived from DataFactoryBase

	public class BuchungserfassungAkzAFactory : EntityFactory<BuchungserfassungAkzAItem, BuchungserfassungAkzASet>
	{
		public BuchungserfassungAkzAFactory(IEntityAdapter adapter) : base(adapter) { }

		//Create
		public BuchungserfassungAkzAItem Create(int tan, int tanArchiv, string ktoKo, string akz, Int16 mandant)
		{
			return BuchungserfassungAkzAItem.Create(Adapter, tan, tanArchiv, ktoKo, akz, mandant);
		}
		//Fetch
		public BuchungserfassungAkzAItem GetItem(int tan, int tanArchiv, string ktoKo, string akz, Int16 mandant)
		{
			// Two int and two string key parts come before mandant, so a swap within either pair
			// compiles unnoticed; the order must match Create and Delete. The flag is false.
			return BuchungserfassungAkzAItem.Fetch(Adapter, tan, tanArchiv, ktoKo, akz, mandant, false);
		}
		public BuchungserfassungAkzAItem GetItem(int tan, int tanArchiv, string ktoKo, string akz, Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BuchungserfassungAkzAItem.Fetch(Adapter, tan, tanArchiv, ktoKo, akz, mandant, uncommittedSnapshot);
		}
		//Delete with primary keys
		public Boolean Delete(int tan, int tanArchiv, string ktoKo, string akz, Int16 mandant)
		{
			// Returns the item type's Boolean unchanged.
			return BuchungserfassungAkzAItem.Delete(Adapter, tan, tanArchiv, ktoKo, akz, mandant);
		}

		//Fetch all items
		public BuchungserfassungAkzASet GetList(Int16 mandant)
		{
			// Lists by mandant alone; the other four key parts are not passed.
			return BuchungserfassungAkzASet.Fetch(Adapter, mandant, false);
		}
		public BuchungserfassungAkzASet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BuchungserfassungAkzASet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}

	#endregion
}
