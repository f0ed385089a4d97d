/*
 * Holds a collection of PJBelegePositionenItem rows. It can load them through an adapter, either
 * by Mandant or by a caller-built QueryParameterList, or find one among the loaded items. Both
 * Mandant overloads end in the QueryParameterList overload.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data.Entities;
	using Renlarex.OfficeLine.Data;

	[Serializable]
	public class PJBelegePositionenSet : EntitySet<PJBelegePositionenItem>
	{
		#region .ctors
		public PJBelegePositionenSet()
		{
		}
		#endregion
		
		#region Overrides
		public override Type EntityType
		{
			get { return typeof(PJBelegePositionenItem); }
		}
		#endregion
		
		#region Public static methods
		
		/// <summary>
		/// Loads all rows of one Mandant, with uncommittedSnapshot false.
		/// </summary>
		public static PJBelegePositionenSet Fetch(IEntityAdapter adapter, short mandant) 
		{
			return Fetch(adapter, mandant, false);
		}

		public static PJBelegePositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot ) 
		{
			var parameterList = new QueryParameterList();
			
	        parameterList.UncommittedSnapshot = uncommittedSnapshot;
	        parameterList.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameterList);
		}
		
		public static PJBelegePositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<PJBelegePositionenSet>(parameters);
		}

		#endregion

		#region Public methods
		/// <summary>
		/// Searches this set's items by BelPosID, Erfassungstyp and Mandant, without an adapter.
		/// These are the same three values that the Lager and Referenz sets use to filter rows
		/// under one position.
		/// </summary>
		public PJBelegePositionenItem FindItem(int belPosID, int erfassungstyp, short mandant)
		{
			var parameters = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			parameters.AddEquals("BelPosID", belPosID);
			parameters.AddEquals("Erfassungstyp", erfassungstyp);
			parameters.AddEquals("Mandant", mandant);

			return this.FindFirst(parameters);
		}
		#endregion
	}
}
#pragma warning restore 1591
