/*
 * Loads EdiRahmenvertragVDASatz518Item entities as one set through an IEntityAdapter, filtered by
 * Mandant or by a caller's QueryParameterList. It picks one entry by RavId, Mandant and SatzID.
 * The Mandant overloads only build the parameter list, and the QueryParameterList overload makes
 * the adapter call.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region EdiRahmenvertragVDASatz518Set

	[Serializable]
	public class EdiRahmenvertragVDASatz518Set : EntitySet<EdiRahmenvertragVDASatz518Item>
	{
		#region Constructor
		
		public EdiRahmenvertragVDASatz518Set() : base() {}

		#endregion // Constructor
		
		#region EntitySet implementation
		
		public override Type EntityType
		{
			get { return typeof (EdiRahmenvertragVDASatz518Item); }
		}
		
		#endregion // EntitySet implementation

		public static EdiRahmenvertragVDASatz518Set Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Adds a single Mandant clause parameter, so every RavId and SatzID under that Mandant is
		/// requested.
		/// </summary>
		public static EdiRahmenvertragVDASatz518Set Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static EdiRahmenvertragVDASatz518Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiRahmenvertragVDASatz518Set>(parameters);
		}

		/// <summary>
		/// Uses the same key order as the item class; ravId and satzID are both Int32, so a swapped
		/// pair still compiles but looks for a different entry.
		/// </summary>
		public EdiRahmenvertragVDASatz518Item FindItem(Int32 ravId, Int16 mandant, Int32 satzID)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection properties =
				new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			properties.AddEquals("RavId", ravId);
			properties.AddEquals("Mandant", mandant);
			properties.AddEquals("SatzID", satzID);
			
			return FindFirst(properties);
		}
	}

	#endregion // EdiRahmenvertragVDASatz518Set
}
