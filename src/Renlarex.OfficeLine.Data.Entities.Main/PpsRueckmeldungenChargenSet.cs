/*
 * Loads PpsRueckmeldungenChargenItem rows through an IEntityAdapter, by Mandant or by a caller's
 * QueryParameterList, and picks one item from a loaded set by its full seven-field key. The
 * Mandant overloads chain to a QueryParameterList handed to adapter.Fetch, with
 * uncommittedSnapshot false by default. FindItem reuses the item's field ID constants so its
 * predicate names match the item's fields.
 */
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[System.Serializable()]
    public class PpsRueckmeldungenChargenSet : EntitySet<PpsRueckmeldungenChargenItem>
    {
		public override System.Type EntityType => typeof(PpsRueckmeldungenChargenItem);

	    public static PpsRueckmeldungenChargenSet Fetch(IEntityAdapter adapter, short mandant)
	    {
		    return Fetch(adapter, mandant, false);
	    }

	    public static PpsRueckmeldungenChargenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
	    {
		    var parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    // This literal has to equal PpsRueckmeldungenChargenItem.MandantFieldID, which
		    // FindItem uses for the same field.
		    parameters.AddClauseParameter("Mandant", mandant);
		    return Fetch(adapter, parameters);
	    }

	    public static PpsRueckmeldungenChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	    {
		    return adapter.Fetch<PpsRueckmeldungenChargenSet>(parameters);
	    }
	    
		public PpsRueckmeldungenChargenItem FindItem(int rueckmeldungID, int batchID, string charge, short mandant, int platzID, short splitIndex, int bestandsID)
		{
			// All seven key values go into the predicate, Charge included, before FindFirst runs.
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals(PpsRueckmeldungenChargenItem.RueckmeldungIDFieldID, rueckmeldungID);
			predicate.AddEquals(PpsRueckmeldungenChargenItem.BatchIDFieldID, batchID);
			predicate.AddEquals(PpsRueckmeldungenChargenItem.ChargeFieldID, charge);
			predicate.AddEquals(PpsRueckmeldungenChargenItem.MandantFieldID, mandant);
			predicate.AddEquals(PpsRueckmeldungenChargenItem.PlatzIDFieldID, platzID);
			predicate.AddEquals(PpsRueckmeldungenChargenItem.SplitIndexFieldID, splitIndex);
			predicate.AddEquals(PpsRueckmeldungenChargenItem.BestandsIDFieldID, bestandsID);
			return FindFirst(predicate);
		}		
    }
}
