/*
 * Loads PpsRueckmeldungenFibuLogItem rows through an IEntityAdapter, by Mandant or by a caller's
 * QueryParameterList, and picks one item from a loaded set by LogID and Mandant. The Mandant
 * overloads build a QueryParameterList and chain to the overload calling adapter.Fetch, with
 * uncommittedSnapshot false by default.
 */
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[System.Serializable()]
    public class PpsRueckmeldungenFibuLogSet : EntitySet<PpsRueckmeldungenFibuLogItem>
    {
		public override System.Type EntityType => typeof(PpsRueckmeldungenFibuLogItem);

	    public static PpsRueckmeldungenFibuLogSet Fetch(IEntityAdapter adapter, short mandant)
	    {
		    return Fetch(adapter, mandant, false);
	    }

	    public static PpsRueckmeldungenFibuLogSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
	    {
		    var parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    parameters.AddClauseParameter("Mandant", mandant);
		    return Fetch(adapter, parameters);
	    }

	    public static PpsRueckmeldungenFibuLogSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	    {
		    return adapter.Fetch<PpsRueckmeldungenFibuLogSet>(parameters);
	    }
	    
		public PpsRueckmeldungenFibuLogItem FindItem(int logID, short mandant)
		{
			// The predicate carries both key values under the item's field ID constants before
			// FindFirst runs.
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals(PpsRueckmeldungenFibuLogItem.LogIDFieldID, logID);
			predicate.AddEquals(PpsRueckmeldungenFibuLogItem.MandantFieldID, mandant);
			return FindFirst(predicate);
		}		
    }
}
