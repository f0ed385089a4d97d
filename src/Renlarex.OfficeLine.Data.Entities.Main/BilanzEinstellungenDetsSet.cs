/*
 * Holds a collection of BilanzEinstellungenDetsItem settings rows. The Fetch overloads pass only
 * the uncommittedSnapshot flag, with no key filter, before handing the parameter list to the
 * adapter. FindItem looks up one item by its single sEinstellungsGUID key.
 */
using System;
using EK = Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class BilanzEinstellungenDetsSet : Renlarex.OfficeLine.Data.EntitySet<EK.BilanzEinstellungenDetsItem>
	{
		public BilanzEinstellungenDetsSet() {}

		public override System.Type EntityType
		{
			get { return typeof(BilanzEinstellungenDetsItem); }
		}
		#region Static Fetch

		public static BilanzEinstellungenDetsSet Fetch( IEntityAdapter adapter ) 
		{
			return Fetch( adapter, false );
		}

		public static BilanzEinstellungenDetsSet Fetch( IEntityAdapter adapter, bool uncommittedSnapshot ) 
		{
			// Only the snapshot flag is set, and no clause parameter narrows the rows.
			QueryParameterList arguments = new QueryParameterList();
			arguments.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch( adapter, arguments );
		}
		
		public static BilanzEinstellungenDetsSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<EK.BilanzEinstellungenDetsSet>( parameters );
		}

		#endregion //Static Fetch
		#region FindItem

		public EK.BilanzEinstellungenDetsItem FindItem( System.String sEinstellungsGUID )
		{			
			// A single key uses FindFirst's name/value form instead of a
			// PredicatePropertyCollection. The literal name must match sEinstellungsGUIDFieldID.
			return base.FindFirst( "sEinstellungsGUID", sEinstellungsGUID );
		}
		
		#endregion //FindItem
	}
}
