/*
 * Holds a collection of BilanzEinstellungenDetsMandItem rows. The Fetch overloads add no clause
 * parameter, so only the uncommittedSnapshot flag goes into the query, and the last overload hands
 * the list to the adapter. FindItem selects one item of the set by both key strings.
 */
using System;
using EK = Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class BilanzEinstellungenDetsMandSet : Renlarex.OfficeLine.Data.EntitySet<EK.BilanzEinstellungenDetsMandItem>
	{
		public BilanzEinstellungenDetsMandSet() {}

		public override System.Type EntityType
		{
			get { return typeof(BilanzEinstellungenDetsMandItem); }
		}
		#region Static Fetch

		public static BilanzEinstellungenDetsMandSet Fetch( IEntityAdapter adapter ) 
		{
			return Fetch( adapter, false );
		}

		public static BilanzEinstellungenDetsMandSet Fetch( IEntityAdapter adapter, bool uncommittedSnapshot ) 
		{
			// No key filter is added, only the snapshot flag.
			QueryParameterList arguments = new QueryParameterList();
			arguments.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch( adapter, arguments );
		}
		
		public static BilanzEinstellungenDetsMandSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EK.BilanzEinstellungenDetsMandSet>( parameters );
		}

		#endregion //Static Fetch
		#region FindItem

		public EK.BilanzEinstellungenDetsMandItem FindItem( System.String sEinstellungsGUID,  System.String mandantUndBezeichnung )
		{			
			PredicatePropertyCollection properties = new PredicatePropertyCollection();			
			// These literal names equal the item's sEinstellungsGUIDFieldID and
			// MandantUndBezeichnungFieldID constants and must stay in step with them.
			properties.AddEquals("sEinstellungsGUID", sEinstellungsGUID);
			properties.AddEquals("MandantUndBezeichnung", mandantUndBezeichnung);
			return base.FindFirst( properties );
		}
		
		#endregion //FindItem
	}
}
