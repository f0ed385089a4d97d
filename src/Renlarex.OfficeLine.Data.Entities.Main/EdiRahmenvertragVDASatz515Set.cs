/*
 * Gathers EdiRahmenvertragVDASatz515Item entities into one set loaded through an IEntityAdapter.
 * The Fetch overloads chain downward: the Mandant-only call passes uncommittedSnapshot as false,
 * the next one turns Mandant into the single clause parameter, and the QueryParameterList overload
 * makes the adapter call. FindItem then picks one entry of the set by RavId and Mandant.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EdiRahmenvertragVDASatz515Set

	[Serializable]
	public class EdiRahmenvertragVDASatz515Set : EntitySet<EdiRahmenvertragVDASatz515Item>
	{
		#region Constructor
		
		public EdiRahmenvertragVDASatz515Set() : base() {}

		#endregion // Constructor
		
		#region EntitySet implementation
		
		/// <summary>
		/// Reports the item type, not the set type, as the entity this set holds.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof (EdiRahmenvertragVDASatz515Item); }
		}
		
		#endregion // EntitySet implementation

		public static EdiRahmenvertragVDASatz515Set Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static EdiRahmenvertragVDASatz515Set Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static EdiRahmenvertragVDASatz515Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiRahmenvertragVDASatz515Set>(parameters);
		}

		/// <summary>
		/// RavId and Mandant are both added as equality predicates, and the set is searched by that
		/// pair.
		/// </summary>
		public EdiRahmenvertragVDASatz515Item FindItem(Int32 ravId, Int16 mandant)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection properties =
				new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			properties.AddEquals("RavId", ravId);
			properties.AddEquals("Mandant", mandant);
			
			return FindFirst(properties);
		}
	}

	#endregion // EdiRahmenvertragVDASatz515Set
}
