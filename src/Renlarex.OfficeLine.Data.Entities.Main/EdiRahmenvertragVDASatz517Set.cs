/*
 * Loads EdiRahmenvertragVDASatz517Item entities through an IEntityAdapter as one set, either for a
 * single Mandant or with caller-built query parameters. It then finds an entry of the set by its
 * three key fields. Every Fetch overload ends in the QueryParameterList one, which asks the
 * adapter for this set type.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EdiRahmenvertragVDASatz517Set

	[Serializable]
	public class EdiRahmenvertragVDASatz517Set : EntitySet<EdiRahmenvertragVDASatz517Item>
	{
		#region Constructor
		
		public EdiRahmenvertragVDASatz517Set() : base() {}

		#endregion // Constructor
		
		#region EntitySet implementation
		
		public override Type EntityType
		{
			get { return typeof (EdiRahmenvertragVDASatz517Item); }
		}
		
		#endregion // EntitySet implementation

		public static EdiRahmenvertragVDASatz517Set Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Filters on Mandant alone; RavId and PamNummerKunde are not restricted here.
		/// </summary>
		public static EdiRahmenvertragVDASatz517Set Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static EdiRahmenvertragVDASatz517Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiRahmenvertragVDASatz517Set>(parameters);
		}

		/// <summary>
		/// Matches RavId, PamNummerKunde and Mandant together, the same key that the item's Fetch
		/// and Delete take.
		/// </summary>
		public EdiRahmenvertragVDASatz517Item FindItem(Int32 ravId, String pamNummerKunde, Int16 mandant)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection properties =
				new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			properties.AddEquals("RavId", ravId);
			properties.AddEquals("PamNummerKunde", pamNummerKunde);
			properties.AddEquals("Mandant", mandant);
			
			return FindFirst(properties);
		}
	}

	#endregion // EdiRahmenvertragVDASatz517Set
}
