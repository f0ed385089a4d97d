/*
 * Loads and searches collections of AkzHauptsatzItem records. Each static Fetch overload ends in
 * the one that passes a QueryParameterList to the adapter. The mandant-only overload fixes
 * uncommittedSnapshot to false, and the next overload adds a single "Mandant" clause. FindItem
 * then searches an already loaded set by matching all four key fields.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public class AkzHauptsatzSet : EntitySet<AkzHauptsatzItem>
  {
    public AkzHauptsatzSet() : base()
    {
		
	}

	/// <summary>
	/// Returns the item type rather than the set type, so callers can tell what the set holds.
	/// </summary>
	public override System.Type EntityType
	{
		get
		{
		 return typeof(AkzHauptsatzItem);
		}
	}


	public static AkzHauptsatzSet Fetch(IEntityAdapter adapter, short mandant)
	{
			return Fetch(adapter, mandant, false); 
	}

	public static AkzHauptsatzSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };      
		parameters.AddClauseParameter("Mandant", mandant);      
		
			return Fetch(adapter, parameters);
	}

	public static AkzHauptsatzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		return adapter.Fetch<AkzHauptsatzSet>(parameters);
	}

	/// <summary>
	/// Returns the first held item whose KtoKo, Akz, WKz and Mandant all equal the arguments. This
	/// method makes no adapter call, so the set has to be fetched before it is searched.
	/// </summary>
	public AkzHauptsatzItem FindItem(string ktoKo, string akz, string wKz, short mandant)
	{
		Core.ComponentModel.PredicatePropertyCollection predPropColl = new Core.ComponentModel.PredicatePropertyCollection();
		
		predPropColl.AddEquals("KtoKo", ktoKo);
		predPropColl.AddEquals("Akz", akz);
		predPropColl.AddEquals("WKz", wKz);
		predPropColl.AddEquals("Mandant", mandant);
		
		return base.FindFirst(predPropColl);
	}
	}
}
