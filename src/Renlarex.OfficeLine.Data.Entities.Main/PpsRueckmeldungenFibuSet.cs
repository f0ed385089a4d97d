/*
 * Loads PpsRueckmeldungenFibuItem rows through an IEntityAdapter, by Mandant or by a caller's
 * QueryParameterList, and picks one item from a loaded set by RueckmeldungID, FibuTan and Mandant.
 * The Mandant overloads chain to a QueryParameterList passed to adapter.Fetch, defaulting
 * uncommittedSnapshot to false.
 */
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[System.Serializable()]
    public class PpsRueckmeldungenFibuSet : EntitySet<PpsRueckmeldungenFibuItem>
    {
		public override System.Type EntityType => typeof(PpsRueckmeldungenFibuItem);

	    public static PpsRueckmeldungenFibuSet Fetch(IEntityAdapter adapter, short mandant)
	    {
		    return Fetch(adapter, mandant, false);
	    }

	    public static PpsRueckmeldungenFibuSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
	    {
		    var parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    // This literal must match PpsRueckmeldungenFibuItem.MandantFieldID, the name FindItem
		    // uses for the same field.
		    parameters.AddClauseParameter("Mandant", mandant);
		    return Fetch(adapter, parameters);
	    }

	    public static PpsRueckmeldungenFibuSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	    {
		    return adapter.Fetch<PpsRueckmeldungenFibuSet>(parameters);
	    }
	    
		public PpsRueckmeldungenFibuItem FindItem(int rueckmeldungID, int fibuTan, short mandant)
		{
			// All three key values go into the predicate, under the item's field ID constants,
			// before FindFirst runs.
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals(PpsRueckmeldungenFibuItem.RueckmeldungIDFieldID, rueckmeldungID);
			predicate.AddEquals(PpsRueckmeldungenFibuItem.FibuTanFieldID, fibuTan);
			predicate.AddEquals(PpsRueckmeldungenFibuItem.MandantFieldID, mandant);
			return FindFirst(predicate);
		}		
    }
}
