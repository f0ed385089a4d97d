/*
 * Holds a collection of BilanzdefinitionItem rows for one Mandant. The Fetch overloads pass false
 * for uncommittedSnapshot by default, add Mandant as the only clause parameter, and hand the list
 * to the adapter. FindItem then selects one item by the full key of BilanzID and Mandant.
 */
using System;
using EK = Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class BilanzdefinitionSet : Renlarex.OfficeLine.Data.EntitySet<EK.BilanzdefinitionItem>
	{
		public BilanzdefinitionSet() {}

		public override System.Type EntityType
		{
			get { return typeof(BilanzdefinitionItem); }
		}
		#region Static Fetch

		public static BilanzdefinitionSet Fetch( IEntityAdapter adapter, short mandant ) 
		{
			return Fetch( adapter, mandant, false );
		}

		public static BilanzdefinitionSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot ) 
		{
			QueryParameterList arguments = new QueryParameterList();
			arguments.UncommittedSnapshot = uncommittedSnapshot;

			// Filters on Mandant alone, so every BilanzID of that Mandant is loaded.
			arguments.AddClauseParameter( "Mandant", mandant );
			return Fetch( adapter, arguments );
		}
		
		public static BilanzdefinitionSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EK.BilanzdefinitionSet>( parameters );
		}

		#endregion //Static Fetch
		#region FindItem

		public EK.BilanzdefinitionItem FindItem( System.String bilanzID,  System.Int16 mandant )
		{			
			PredicatePropertyCollection properties = new PredicatePropertyCollection();			
			// These literal names equal the item's BilanzIDFieldID and MandantFieldID constants
			// and must change together with them.
			properties.AddEquals("BilanzID", bilanzID);
			properties.AddEquals("Mandant", mandant);
			return base.FindFirst( properties );
		}
		
		#endregion //FindItem
	}
}
