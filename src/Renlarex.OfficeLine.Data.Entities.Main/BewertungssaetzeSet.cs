/*
 * Holds a collection of BewertungssaetzeItem entities that an IEntityAdapter loads for one
 * Mandant. The three Fetch overloads feed into one another: the shortest passes false for
 * uncommittedSnapshot, the middle one packs the Mandant and that flag into a QueryParameterList,
 * and the last hands the list to the adapter. FindItem then picks a single item from the set by
 * Mandant and Kennung.
 */
using System;
using EK = Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class BewertungssaetzeSet : Renlarex.OfficeLine.Data.EntitySet<EK.BewertungssaetzeItem>
	{
		public BewertungssaetzeSet() {}

		/// <summary>
		/// Returns the item type the set holds, not the set's own type.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(BewertungssaetzeItem); }
		}
		#region Static Fetch

		public static BewertungssaetzeSet Fetch( IEntityAdapter adapter, short mandant ) 
		{
			return Fetch( adapter, mandant, false );
		}

		public static BewertungssaetzeSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot ) 
		{
			QueryParameterList arguments = new QueryParameterList();
			arguments.UncommittedSnapshot = uncommittedSnapshot;

			// The filter is Mandant only, so the set can hold every Kennung of that Mandant.
			arguments.AddClauseParameter( "Mandant", mandant );
			return Fetch( adapter, arguments );
		}
		
		public static BewertungssaetzeSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EK.BewertungssaetzeSet>( parameters );
		}

		#endregion //Static Fetch
		#region FindItem

		public EK.BewertungssaetzeItem FindItem( System.Int16 mandant,  System.String kennung )
		{			
			// The predicate names are literal strings, so they must keep matching the item's field
			// names.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();			
			properties.AddEquals("Mandant", mandant);
			properties.AddEquals("Kennung", kennung);
			return base.FindFirst( properties );
		}
		
		#endregion //FindItem
	}
}
