/*
 * Holds GruppenItem entities for one mandant. The Fetch chain sets uncommittedSnapshot to false,
 * adds a Mandant clause and passes the list to adapter.Fetch. FindItem then finds an entry by all
 * four key values.
 */
using System;

using Renlarex.OfficeLine.Data;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class GruppenSet : EntitySet<GruppenItem>
	{
		public GruppenSet()
		{
		}

		#region EntitySet implementation
		public override Type EntityType
		{
			get {return typeof(GruppenItem); }
		}

		public static GruppenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return GruppenSet.Fetch(adapter, mandant, false);
		}
    	
		public static GruppenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" must match GruppenItem.MandantFieldID; only mandant is
			// filtered, not Typ or Gruppe.
			parameters.AddClauseParameter("Mandant", mandant);
			return GruppenSet.Fetch(adapter, parameters);
		}

		public static GruppenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
			return adapter.Fetch<GruppenSet>(parameters);
		}
		#endregion



		//find methods
		public GruppenItem FindItem(int typ, string gruppe, int gruppeInt, short mandant)
		{
			PredicatePropertyCollection pp = new PredicatePropertyCollection();
			// Typ and GruppeInt are matched as int, Gruppe as string and Mandant as short, the
			// same types as the item's properties.
			pp.AddEquals("Typ", typ);
			pp.AddEquals("Gruppe", gruppe);
			pp.AddEquals("GruppeInt", gruppeInt);
			pp.AddEquals("Mandant", mandant);
			return this.FindFirst(pp);
		}         

	}
}
