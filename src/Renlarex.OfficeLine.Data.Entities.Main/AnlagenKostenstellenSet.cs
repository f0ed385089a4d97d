/*
 * Holds a collection of AnlagenKostenstellenItem rows loaded through an IEntityAdapter. Every
 * static Fetch overload builds a QueryParameterList and ends in the parameter-list overload, which
 * asks the adapter for the whole set. The overloads differ only in which key fields become
 * clauses. FindItem instead searches the items already in the set and does not call the adapter.
 */
using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {


/// <summary>
/// Summary description for AnlagenKostenstellenSet.
/// </summary>
[Serializable()]
public class AnlagenKostenstellenSet: EntitySet < AnlagenKostenstellenItem > {
	
	
	#region Fields.Constructors

	/// <summary>
	/// OnConstruct method.
	/// </summary>
	
	public AnlagenKostenstellenSet()
	: base() {
	}
	

	#endregion
	#region Fields.Members

	
	#region Container.built
	
	public override Type EntityType {
		get { return typeof(AnlagenKostenstellenItem); }
	}
	
	#endregion
	#endregion

	#region Fetch methods.built

	public static AnlagenKostenstellenSet Fetch(
		IEntityAdapter adapter
		,short mandant) {
		return Fetch(adapter
			, mandant
			, false);
	}
    
	public static AnlagenKostenstellenSet Fetch (
		IEntityAdapter adapter
		, short mandant
		, bool uncommittedSnapshot
	) {
		
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		// Filters on Mandant alone, so the set holds rows for every Anlage and Periode of that
		// Mandant.
		parameters.AddClauseParameter (AnlagenKostenstellenItem.MandantFieldID, mandant);
	
	
		return Fetch(adapter, parameters);
	}
	
	public static AnlagenKostenstellenSet Fetch (
		IEntityAdapter adapter
		,QueryParameterList parameters
	) {
		return adapter.Fetch< AnlagenKostenstellenSet >(parameters);
	}


	
		public AnlagenKostenstellenItem FindItem(
			string anlage
		  , int periode
		  , short mandant	
		) 
		{
			// Matches all three key fields using the same FieldID names the item uses. Only rows
			// already in the set, for example loaded by a Fetch, can be found.
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(AnlagenKostenstellenItem.AnlageFieldID, anlage);
			predicate.AddEquals(AnlagenKostenstellenItem.PeriodeFieldID, periode);
			predicate.AddEquals(AnlagenKostenstellenItem.MandantFieldID, mandant);
			return FindFirst(predicate);
		}
	/// <summary>
	/// AnlagenItem.GetRelatedAnlagenKostenstellen calls this overload for parents that are not new.
	/// It filters on Anlage and Mandant but not Periode, so the set holds that Anlage's rows across
	/// all periods.
	/// </summary>
	public static AnlagenKostenstellenSet Fetch (
		IEntityAdapter adapter
		, string anlage 
		, short mandant 
		, bool uncommittedSnapshot
		) {
	
		QueryParameterList parameters = new QueryParameterList();
		parameters.UncommittedSnapshot = uncommittedSnapshot;
		parameters.AddClauseParameter (AnlagenKostenstellenItem.AnlageFieldID, anlage);
		parameters.AddClauseParameter (AnlagenKostenstellenItem.MandantFieldID, mandant);

	
		return Fetch(adapter, parameters);
	}

	
	#endregion
}
}
