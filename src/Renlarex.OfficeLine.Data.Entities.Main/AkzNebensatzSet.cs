/*
 * Loads and searches collections of AkzNebensatzItem records. Each static Fetch overload builds a
 * QueryParameterList and ends in the overload that calls adapter.Fetch. The mandant-only form
 * defaults uncommittedSnapshot to false. A six-argument form narrows the result to one KtoKo, Akz,
 * WKz and Mandant combination, and FindItem looks up a loaded item by ID.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  [Serializable]
  public class AkzNebensatzSet : EntitySet<AkzNebensatzItem>
  {
    public AkzNebensatzSet() : base()
    {
		
	}

	public override System.Type EntityType
	{
		get
		{
		 return typeof(AkzNebensatzItem);
		}
	}


	public static AkzNebensatzSet Fetch(IEntityAdapter adapter, short mandant)
	{
			return Fetch(adapter, mandant, false); 
	}

	public static AkzNebensatzSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };      
		parameters.AddClauseParameter("Mandant", mandant);      
		
			return Fetch(adapter, parameters);
	}

	public static AkzNebensatzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
	{
		return adapter.Fetch<AkzNebensatzSet>(parameters);
	}

	/// <summary>
	/// Searches only the items already in this set, by the ID field. No adapter call is made here.
	/// </summary>
	public AkzNebensatzItem FindItem(int iD)
	{
		return base.FindFirst("ID", iD);
	}
	

	/// <summary>
	/// Adds one clause per key part. This overload has no form without uncommittedSnapshot, so
	/// callers must always pass the flag.
	/// </summary>
	public static AkzNebensatzSet Fetch(IEntityAdapter adapter, string ktoKo, string akz, string wKz, short mandant, bool uncommittedSnapshot)
	{
		QueryParameterList parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };      
		parameters.AddClauseParameter("KtoKo", ktoKo);      
		parameters.AddClauseParameter("Akz", akz);      
		parameters.AddClauseParameter("WKz", wKz);      
		parameters.AddClauseParameter("Mandant", mandant);      
		
		return Fetch(adapter, parameters);
	}

	}
}
