/*
 * Loads discount list headers through an entity adapter. Both Mandant overloads build a
 * QueryParameterList filtered on Mandant and pass it to the parameter-list overload, which is the
 * only one that calls the adapter; FindItem only searches items already held in the set.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class RabattlistenSet : EntitySet<RabattlistenItem>
	{
		public RabattlistenSet()
		{
		}
	 
		public override Type EntityType
		{
			get { return typeof(RabattlistenItem); }
		}
		
		public static RabattlistenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter,mandant,false);
		}

		public static RabattlistenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The field name comes from RabattlistenItem's constant, so the filter stays tied to
			// that entity's Mandant field.
			parameters.AddClauseParameter(RabattlistenItem.MandantFieldID, mandant);

			return Fetch(adapter,parameters);
		}

		
		public static RabattlistenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Caller-built parameters reach the adapter unchanged; no Mandant filter is added
			// here.
			return adapter.Fetch<RabattlistenSet>(@parameters);
		}
		
		/// <summary>
		/// Searches only the loaded items; both Mandant and ID must match because ID alone is not
		/// unique across companies.
		/// </summary>
		public RabattlistenItem FindItem(short mandant, int iD )
		{
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(RabattlistenItem.MandantFieldID,mandant);
			predicate.AddEquals(RabattlistenItem.IDFieldID,iD);

			return base.FindFirst(predicate);
		}


	}

}
