/*
 * Holds a collection of KostenumsatzAnBuItem records fetched per Mandant through the adapter;
 * FindItem matches one item on all seven key parts.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class KostenumsatzAnBuSet : EntitySet<KostenumsatzAnBuItem>
	{
		#region Constructors
		public KostenumsatzAnBuSet()
		{
		}
		#endregion Constructors

		#region Container properties
		public override Type EntityType
		{
			get { return typeof( KostenumsatzAnBuItem); }
		}
		#endregion Container properties

		#region Static Factory methods
		public static KostenumsatzAnBuSet Fetch( IEntityAdapter adapter, short mandant)
		{
			return Fetch( adapter, mandant, false);
		}

		public static KostenumsatzAnBuSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// Filters on Mandant only, so the set holds every record of that Mandant across all
			// Periode, KstStelle and SaKto values.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( "Mandant", mandant);
			return Fetch( adapter, parameters);
		}

		public static KostenumsatzAnBuSet Fetch( IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KostenumsatzAnBuSet>( parameters);
		}
		#endregion Static Factory methods

		#region Find methods
		public KostenumsatzAnBuItem FindItem( string kstStelle, string saKto, string anlage, int periode, short anlagenbuchung, short kstTyp, short mandant)
		{
			// Adds seven AddEquals predicates and returns FindFirst's result. The literal names
			// must equal the item's field constants, and a partial key cannot be passed here.
			PredicatePropertyCollection list = new PredicatePropertyCollection();
			list.AddEquals( "KstStelle", kstStelle);
			list.AddEquals( "SaKto", saKto);
			list.AddEquals( "Anlage", anlage);
			list.AddEquals( "Periode", periode);
			list.AddEquals( "Anlagenbuchung", anlagenbuchung);
			list.AddEquals( "KstTyp", kstTyp);
			list.AddEquals( "Mandant", mandant);
			return FindFirst( list);
		}
		#endregion Find methods
	}
}
