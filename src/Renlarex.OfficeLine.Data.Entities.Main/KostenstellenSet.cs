/*
 * Holds a collection of KostenstellenItem records loaded per Mandant through the adapter; FindItem
 * locates one item by KstStelle and Mandant.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class KostenstellenSet : EntitySet<KostenstellenItem>
	{
		#region Constructors
		public KostenstellenSet()
		{
		}
		#endregion Constructors

		#region Container properties
		public override Type EntityType
		{
			get { return typeof( KostenstellenItem); }
		}
		#endregion Container properties

		#region Static Factory methods
		public static KostenstellenSet Fetch( IEntityAdapter adapter, short mandant)
		{
			return Fetch( adapter, mandant, false);
		}

		public static KostenstellenSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			// Filters on Mandant only, so the result holds every KostenstellenItem of that
			// Mandant. The literal name must equal KostenstellenItem.MandantFieldID.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( "Mandant", mandant);
			return Fetch( adapter, parameters);
		}

		public static KostenstellenSet Fetch( IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KostenstellenSet>( parameters);
		}
		#endregion Static Factory methods

		#region Find methods
		public KostenstellenItem FindItem( string kstStelle, short mandant)
		{
			// Matches on both key fields through AddEquals and returns FindFirst's result; the
			// literal names must match the item's field constants.
			PredicatePropertyCollection list = new PredicatePropertyCollection();
			list.AddEquals( "KstStelle", kstStelle);
			list.AddEquals( "Mandant", mandant);
			return FindFirst( list);
		}
		#endregion Find methods
	}
}
