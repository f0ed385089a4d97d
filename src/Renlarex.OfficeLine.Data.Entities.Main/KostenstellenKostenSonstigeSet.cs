/*
 * Holds a collection of KostenstellenKostenSonstigeItem records. Fetch loads them for one Mandant
 * through the adapter, and FindItem picks one out of the set by its full three-part key.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class KostenstellenKostenSonstigeSet : EntitySet<KostenstellenKostenSonstigeItem>
	{
		#region Constructors
		public KostenstellenKostenSonstigeSet()
		{
		}
		#endregion Constructors

		#region Container properties
		public override Type EntityType
		{
			get { return typeof( KostenstellenKostenSonstigeItem); }
		}
		#endregion Container properties

		#region Static Factory methods
		public static KostenstellenKostenSonstigeSet Fetch( IEntityAdapter adapter, short mandant)
		{
			return Fetch( adapter, mandant, false);
		}

		public static KostenstellenKostenSonstigeSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal "Mandant" must match KostenstellenKostenSonstigeItem.MandantFieldID,
			// since this set does not use the constant.
			parameters.AddClauseParameter( "Mandant", mandant);
			return Fetch( adapter, parameters);
		}

		public static KostenstellenKostenSonstigeSet Fetch( IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<KostenstellenKostenSonstigeSet>( parameters);
		}
		#endregion Static Factory methods

		#region Find methods
		public KostenstellenKostenSonstigeItem FindItem( string kstStelle, short mandant, string saKto)
		{
			// Adds one AddEquals predicate per key field and returns whatever FindFirst yields.
			// The three names are literals that must stay in step with the item's field constants.
			PredicatePropertyCollection list = new PredicatePropertyCollection();
			list.AddEquals( "KstStelle", kstStelle);
			list.AddEquals( "Mandant", mandant);
			list.AddEquals( "SaKto", saKto);
			return FindFirst( list);
		}
		#endregion Find methods
	}
}
