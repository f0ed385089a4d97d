/*
 * Holds a collection of PJBelegePositionenReferenzItem rows. It can load them through an adapter
 * or find one among the items already in the set. Each static Fetch builds equality clauses and
 * ends in the QueryParameterList overload, which the adapter executes.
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
	public class PJBelegePositionenReferenzSet : EntitySet<PJBelegePositionenReferenzItem>
	{
		#region .ctors
		public PJBelegePositionenReferenzSet()
		{
		}
		#endregion
		
		#region Overrides
		public override Type EntityType
		{
			get { return typeof(PJBelegePositionenReferenzItem); }
		}
		#endregion
		
		#region Public static methods
		
		/// <summary>
		/// Loads all reference rows of one Mandant, with uncommittedSnapshot false.
		/// </summary>
		public static PJBelegePositionenReferenzSet Fetch(IEntityAdapter adapter, short mandant) 
		{
			return Fetch(adapter, mandant, false);
		}

		public static PJBelegePositionenReferenzSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot ) 
		{
			var parameterList = new QueryParameterList();
			
	        parameterList.UncommittedSnapshot = uncommittedSnapshot;
	        parameterList.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameterList);
		}
		
		public static PJBelegePositionenReferenzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<PJBelegePositionenReferenzSet>(parameters);
		}

		#endregion

		#region Public methods
		/// <summary>
		/// Searches this set's items for the one equal on all eight key fields, without an adapter.
		/// Matching needs every Referenz value, so a partial key will not find a row.
		/// </summary>
		public PJBelegePositionenReferenzItem FindItem(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, int erfassungstyp, short mandant)
		{
			var parameters = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			parameters.AddEquals("BelPosID", belPosID);
			parameters.AddEquals("Referenz1", referenz1);
			parameters.AddEquals("Referenz2", referenz2);
			parameters.AddEquals("Referenz3", referenz3);
			parameters.AddEquals("Referenz4", referenz4);
			parameters.AddEquals("Referenz5", referenz5);
			parameters.AddEquals("Erfassungstyp", erfassungstyp);
			parameters.AddEquals("Mandant", mandant);

			return this.FindFirst(parameters);
		}
		#endregion
		
		#region Data-retrieval methods
		/// <summary>
		/// Filters on only three key fields and leaves Referenz1 through Referenz5 open. It
		/// therefore returns every reference row under one position; for example, (9, 1, 2, false)
		/// filters on BelPosID=9, Erfassungstyp=1, Mandant=2.
		/// </summary>
		public static PJBelegePositionenReferenzSet Fetch(IEntityAdapter adapter, int belPosID, int erfassungstyp, short mandant, bool uncommittedSnapshot) 
		{
			var parameterList = new QueryParameterList();
			
	        parameterList.UncommittedSnapshot = uncommittedSnapshot;
			
	        parameterList.AddClauseParameter("BelPosID", belPosID);
	        parameterList.AddClauseParameter("Erfassungstyp", erfassungstyp);
	        parameterList.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameterList);
		}


		#endregion
	}
}
#pragma warning restore 1591
