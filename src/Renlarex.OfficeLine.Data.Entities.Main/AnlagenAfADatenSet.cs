/*
 * Loads and searches collections of AnlagenAfADatenItem records. The static Fetch overloads and
 * the two FetchBy methods each build a QueryParameterList. Each passes it through the
 * parameter-list Fetch to the adapter. The mandant-only form defaults uncommittedSnapshot to
 * false, and FindItem matches all five key parts against the items already loaded.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public class AnlagenAfADatenSet : EntitySet<AnlagenAfADatenItem>
  {
    public AnlagenAfADatenSet() : base()
    {
		
	}

	public override System.Type EntityType
	{
		get
		{
		 return typeof(AnlagenAfADatenItem);
		}
	}


	public static AnlagenAfADatenSet Fetch(IEntityAdapter adapter, short mandant)
	{
			return Fetch(adapter, mandant, false); 
	}

	public static AnlagenAfADatenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };      
		parameters.AddClauseParameter("Mandant", mandant);      
		
			return Fetch(adapter, parameters);
	}

	public static AnlagenAfADatenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		return adapter.Fetch<AnlagenAfADatenSet>(parameters);
	}

	/// <summary>
	/// Matches the full five-part key against the items held in this set. No adapter call is made
	/// here.
	/// </summary>
	public AnlagenAfADatenItem FindItem(string anlage, short jahr, short kreis, short art, short mandant)
	{
		Core.ComponentModel.PredicatePropertyCollection predPropColl = new Core.ComponentModel.PredicatePropertyCollection();
		
		predPropColl.AddEquals("Anlage", anlage);
		predPropColl.AddEquals("Jahr", jahr);
		predPropColl.AddEquals("Kreis", kreis);
		predPropColl.AddEquals("Art", art);
		predPropColl.AddEquals("Mandant", mandant);
		
		return base.FindFirst(predPropColl);
	}
	

	/// <summary>
	/// Filters by AfAMethode alone, with no Mandant clause, so the result can span several
	/// mandants.
	/// </summary>
	public static AnlagenAfADatenSet FetchByAfAMethoden(IEntityAdapter adapter, string afAMethode, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };      
		parameters.AddClauseParameter("AfAMethode", afAMethode);      
		
		return Fetch(adapter, parameters);
	}

	/// <summary>
	/// Narrows the result to one Anlage within one Mandant. The set can therefore hold rows for
	/// several Jahr, Kreis and Art values.
	/// </summary>
	public static AnlagenAfADatenSet FetchByAnlagen(IEntityAdapter adapter, string anlage, short mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };      
		parameters.AddClauseParameter("Anlage", anlage);      
		parameters.AddClauseParameter("Mandant", mandant);      
		
		return Fetch(adapter, parameters);
	}

	}
}
