/*
 * Holds a collection of PpsFfMeldebestandItem rows and loads it through an IEntityAdapter. Every
 * static loader builds a QueryParameterList of equality clauses plus the UncommittedSnapshot flag,
 * then funnels into the parameter-list Fetch, which is the only place that calls the adapter.
 * FindItem runs no query and searches only rows already loaded into the set.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class PpsFfMeldebestandSet : EntitySet<PpsFfMeldebestandItem>
	{
		
		public PpsFfMeldebestandSet() : base() 
		{
		}
		
		public override System.Type EntityType { get { return typeof(PpsFfMeldebestandItem); } }
		
		/// <summary>
		/// Loads all rows of one Mandant, with UncommittedSnapshot left false.
		/// </summary>
		public static PpsFfMeldebestandSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		
		public static PpsFfMeldebestandSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter("Mandant", mandant);
			return PpsFfMeldebestandSet.Fetch(adapter, parameters);
		}
		
		public static PpsFfMeldebestandSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFfMeldebestandSet>(parameters);
		}
		
		/// <summary>
		/// All four properties must match together, so a row that differs only in Lagerkennung is
		/// not returned. The result comes from the base FindFirst.
		/// </summary>
		public PpsFfMeldebestandItem FindItem(string lagerkennung, string artikelnummer, int auspraegungId, short mandant)
		{
			var propertyList = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			propertyList.AddEquals("Lagerkennung", lagerkennung);
			propertyList.AddEquals("Artikelnummer", artikelnummer);
			propertyList.AddEquals("AuspraegungId", auspraegungId);
			propertyList.AddEquals("Mandant", mandant);
			return base.FindFirst(propertyList);
		}
		
		/// <summary>
		/// Filters by Artikelnummer, Mandant and AuspraegungId but leaves Lagerkennung open, so
		/// rows under every Lagerkennung that match the other three can come back.
		/// </summary>
		public static PpsFfMeldebestandSet FetchByArtikelVarianten(IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungId, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter("Artikelnummer", artikelnummer);
			parameters.AddClauseParameter("Mandant", mandant);
			parameters.AddClauseParameter("AuspraegungId", auspraegungId);
			return PpsFfMeldebestandSet.Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Constrains Mandant and Lagerkennung only, and leaves Artikelnummer and AuspraegungId
		/// open.
		/// </summary>
		public static PpsFfMeldebestandSet FetchByLagerorte(IEntityAdapter adapter, short mandant, string lagerkennung, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter("Mandant", mandant);
			parameters.AddClauseParameter("Lagerkennung", lagerkennung);
			return PpsFfMeldebestandSet.Fetch(adapter, parameters);
		}
	}
}
