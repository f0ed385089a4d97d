/*
 * Holds a collection of BilanzEinstellungenDetsKstItem rows. Unlike the keyed Fetch on the item
 * class, the set's Fetch overloads add no clause parameter, so only the uncommittedSnapshot flag
 * goes into the query. FindItem then picks one item from the set by both key values.
 */
using System;
using EK = Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class BilanzEinstellungenDetsKstSet : Renlarex.OfficeLine.Data.EntitySet<EK.BilanzEinstellungenDetsKstItem>
	{
		public BilanzEinstellungenDetsKstSet() {}

		public override System.Type EntityType
		{
			get { return typeof(BilanzEinstellungenDetsKstItem); }
		}
		#region Static Fetch

		public static BilanzEinstellungenDetsKstSet Fetch( IEntityAdapter adapter ) 
		{
			return Fetch( adapter, false );
		}

		public static BilanzEinstellungenDetsKstSet Fetch( IEntityAdapter adapter, bool uncommittedSnapshot ) 
		{
			// An empty parameter list apart from the snapshot flag, so no key filter is applied.
			QueryParameterList arguments = new QueryParameterList();
			arguments.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch( adapter, arguments );
		}
		
		public static BilanzEinstellungenDetsKstSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EK.BilanzEinstellungenDetsKstSet>( parameters );
		}

		#endregion //Static Fetch
		#region FindItem

		public EK.BilanzEinstellungenDetsKstItem FindItem( System.String sEinstellungsGUID,  System.String konto )
		{			
			PredicatePropertyCollection properties = new PredicatePropertyCollection();			
			// These literal names equal the item's sEinstellungsGUIDFieldID and KontoFieldID
			// constants, so renaming one requires changing the other.
			properties.AddEquals("sEinstellungsGUID", sEinstellungsGUID);
			properties.AddEquals("Konto", konto);
			return base.FindFirst( properties );
		}
		
		#endregion //FindItem
	}
}
