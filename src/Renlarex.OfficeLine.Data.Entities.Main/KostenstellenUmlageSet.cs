/*
 * Holds a collection of KostenstellenUmlageItem records. Besides the per-Mandant Fetch and a
 * FindItem on the full key, two static methods fetch the rows tied to one KostenstellenItem,
 * either by KstStelle or by Ziel. KostenstellenItem calls these two to fill its relation
 * properties.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class KostenstellenUmlageSet : EntitySet<KostenstellenUmlageItem>
	{
		#region Constructors
		public KostenstellenUmlageSet()
		{
		}
		#endregion Constructors

		#region Container properties
		public override Type EntityType
		{
			get { return typeof( KostenstellenUmlageItem); }
		}
		#endregion Container properties

		#region Static Factory methods
		public static KostenstellenUmlageSet Fetch( IEntityAdapter adapter, short mandant)
		{
			return Fetch( adapter, mandant, false);
		}

		public static KostenstellenUmlageSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// Filters on Mandant only, returning every KostenstellenUmlage row of that Mandant
			// whatever its KstStelle or Ziel.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( "Mandant", mandant);
			return Fetch( adapter, parameters);
		}

		public static KostenstellenUmlageSet Fetch( IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KostenstellenUmlageSet>( parameters);
		}
		#endregion Static Factory methods

		#region Find methods
		public KostenstellenUmlageItem FindItem( string kstStelle, string ziel, short mandant)
		{
			// Takes the key in KstStelle, Ziel, Mandant order and returns FindFirst's result for
			// the three AddEquals predicates.
			PredicatePropertyCollection list = new PredicatePropertyCollection();
			list.AddEquals( "KstStelle", kstStelle);
			list.AddEquals( "Ziel", ziel);
			list.AddEquals( "Mandant", mandant);
			return FindFirst( list);
		}
		#endregion Find methods

		#region Related entity static fetch methods
		/// <summary>Fetches all KostenstellenUmlage items that are related to KostenstellenItem's Key using columns KstStelle.</summary>
		public static KostenstellenUmlageSet FetchByKostenstellenUsingKstStelle( IEntityAdapter adapter, string kstStelle, short mandant, bool uncommittedSnapshot)
		{
			// Filters by KstStelle and Mandant but not Ziel, so one KstStelle yields all its rows.
			// For KstStelle "100" and Mandant 1, rows ("100","200",1) and ("100","300",1) both
			// match.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( "KstStelle", kstStelle);
			parameters.AddClauseParameter( "Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Fetches all KostenstellenUmlage items that are related to KostenstellenItem's Key using columns Ziel.</summary>
		public static KostenstellenUmlageSet FetchByKostenstellenUsingZiel( IEntityAdapter adapter, string ziel, short mandant, bool uncommittedSnapshot)
		{
			// Uses the same filter shape with Ziel in place of KstStelle. KostenstellenItem passes
			// its own KstStelle as ziel, so for an item with KstStelle "100" and Mandant 1, a row
			// ("200","100",1) matches.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( "Ziel", ziel);
			parameters.AddClauseParameter( "Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		#endregion Related entity static fetch methods
	}
}
