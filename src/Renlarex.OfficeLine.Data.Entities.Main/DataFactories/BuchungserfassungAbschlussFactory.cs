/*
 * Wraps BuchungserfassungAbschlussItem and BuchungserfassungAbschlussSet for records keyed by an
 * int iD and mandant: each method adds the inherited Adapter and forwards its arguments unchanged.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	#region DataFactory derived from DataFactoryBase

	public class BuchungserfassungAbschlussFactory : EntityFactory<BuchungserfassungAbschlussItem, BuchungserfassungAbschlussSet>
	{
		public BuchungserfassungAbschlussFactory(IEntityAdapter adapter) : base(adapter) { }

		//Create
		public BuchungserfassungAbschlussItem Create(int iD, Int16 mandant)
		{
			// Hands iD and mandant to the item type's Create in that order; no range or existence
			// check happens here.
			return BuchungserfassungAbschlussItem.Create(Adapter, iD, mandant);
		}
		//Fetch
		public BuchungserfassungAbschlussItem GetItem(int iD, Int16 mandant)
		{
			// Passes false for uncommittedSnapshot; the overload below forwards the caller's
			// value.
			return BuchungserfassungAbschlussItem.Fetch(Adapter, iD, mandant, false);
		}
		public BuchungserfassungAbschlussItem GetItem(int iD, Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BuchungserfassungAbschlussItem.Fetch(Adapter, iD, mandant, uncommittedSnapshot);
		}
		//Delete with primary keys
		public Boolean Delete(int iD, Int16 mandant)
		{
			// Returns the Boolean from BuchungserfassungAbschlussItem.Delete as it is.
			return BuchungserfassungAbschlussItem.Delete(Adapter, iD, mandant);
		}

		//Fetch all items
		public BuchungserfassungAbschlussSet GetList(Int16 mandant)
		{
			// Lists by mandant; iD is not a filter.
			return BuchungserfassungAbschlussSet.Fetch(Adapter, mandant, false);
		}
		public BuchungserfassungAbschlussSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BuchungserfassungAbschlussSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}

	#endregion
}
