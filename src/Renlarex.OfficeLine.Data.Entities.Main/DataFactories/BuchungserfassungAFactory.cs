/*
 * Forwards calls for records keyed by tan, tanArchiv and mandant to BuchungserfassungAItem, and
 * lists filtered by mandant to BuchungserfassungASet, with the inherited Adapter added in front.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	#region DataFactory derived from DataFactoryBase

	public class BuchungserfassungAFactory : EntityFactory<BuchungserfassungAItem, BuchungserfassungASet>
	{
		public BuchungserfassungAFactory(IEntityAdapter adapter) : base(adapter) { }

		//Create
		public BuchungserfassungAItem Create(int tan, int tanArchiv, Int16 mandant)
		{
			return BuchungserfassungAItem.Create(Adapter, tan, tanArchiv, mandant);
		}
		//Fetch
		public BuchungserfassungAItem GetItem(int tan, int tanArchiv, Int16 mandant)
		{
			// tan and tanArchiv are both int, so swapping them compiles but fetches by the wrong
			// pair: for tan 10 and tanArchiv 0, reversing them asks for tan 0 and tanArchiv 10.
			// The flag is false.
			return BuchungserfassungAItem.Fetch(Adapter, tan, tanArchiv, mandant, false);
		}
		public BuchungserfassungAItem GetItem(int tan, int tanArchiv, Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BuchungserfassungAItem.Fetch(Adapter, tan, tanArchiv, mandant, uncommittedSnapshot);
		}
		//Delete with primary keys
		public Boolean Delete(int tan, int tanArchiv, Int16 mandant)
		{
			// Uses the same three-part key order as fetch; the Boolean comes straight from the
			// item type.
			return BuchungserfassungAItem.Delete(Adapter, tan, tanArchiv, mandant);
		}

		//Fetch all items
		public BuchungserfassungASet GetList(Int16 mandant)
		{
			// Lists by mandant only; tan and tanArchiv are not passed.
			return BuchungserfassungASet.Fetch(Adapter, mandant, false);
		}
		public BuchungserfassungASet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BuchungserfassungASet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}

	#endregion
}
