/*
 * Holds FestkontenItem entities loaded per mandant through an IEntityAdapter. The Fetch overloads
 * set uncommittedSnapshot to false, add a Mandant clause and pass the parameters to adapter.Fetch.
 * FindItem selects one entry by the item's four key columns.
 */
using System;

using Renlarex.OfficeLine.Data;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class FestkontenSet : EntitySet<FestkontenItem>
	{
		public FestkontenSet()
		{
		}

		#region EntitySet implementation
		public override Type EntityType
		{
			get {return typeof(FestkontenItem); }
		}

		public static FestkontenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return FestkontenSet.Fetch(adapter, mandant, false);
		}
    	
		public static FestkontenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" must equal FestkontenItem.MandantFieldID for the clause to
			// address that column.
			parameters.AddClauseParameter("Mandant", mandant);
			return FestkontenSet.Fetch(adapter, parameters);
		}

		public static FestkontenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
			return adapter.Fetch<FestkontenSet>(parameters);
		}
		#endregion



		//find methods
		public FestkontenItem FindItem(short typ, short steuercode, DateTime gueltigAb, short mandant)
		{
			PredicatePropertyCollection pp = new PredicatePropertyCollection();
			// These are literals that match the item's names Typ, Steuercode, GueltigAb and
			// Mandant, so renaming a FieldID constant does not update them.
			pp.AddEquals("Typ", typ);
			pp.AddEquals("Steuercode", steuercode);
			pp.AddEquals("GueltigAb", gueltigAb);
			pp.AddEquals("Mandant", mandant);
			return this.FindFirst(pp);
		}         

	}
}
