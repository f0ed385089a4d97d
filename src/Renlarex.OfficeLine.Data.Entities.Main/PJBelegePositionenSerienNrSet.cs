/*
 * Holds a collection of PJBelegePositionenSerienNrItem rows. It can load them through an adapter
 * or find one among the items already in the set. Each static Fetch adds equality clauses and ends
 * in the QueryParameterList overload that the adapter executes. The five-key overload is the one
 * PJBelegePositionenLagerItem uses to fill its serial-number children.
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
	public class PJBelegePositionenSerienNrSet : EntitySet<PJBelegePositionenSerienNrItem>
	{
		#region .ctors
		public PJBelegePositionenSerienNrSet()
		{
		}
		#endregion
		
		#region Overrides
		public override Type EntityType
		{
			get { return typeof(PJBelegePositionenSerienNrItem); }
		}
		#endregion
		
		#region Public static methods
		
		/// <summary>
		/// Loads all serial-number rows of one Mandant, with uncommittedSnapshot false.
		/// </summary>
		public static PJBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, short mandant) 
		{
			return Fetch(adapter, mandant, false);
		}

		public static PJBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot ) 
		{
			var parameterList = new QueryParameterList();
			
	        parameterList.UncommittedSnapshot = uncommittedSnapshot;
	        parameterList.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameterList);
		}
		
		public static PJBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<PJBelegePositionenSerienNrSet>(parameters);
		}

		#endregion

		#region Public methods
		/// <summary>
		/// Searches this set's items for the one equal on all six key fields, serial number
		/// included, without an adapter.
		/// </summary>
		public PJBelegePositionenSerienNrItem FindItem(int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant)
		{
			var parameters = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			parameters.AddEquals("BelPosID", belPosID);
			parameters.AddEquals("BelPosStID", belPosStID);
			parameters.AddEquals("PlatzID", platzID);
			parameters.AddEquals("Seriennummer", seriennummer);
			parameters.AddEquals("Erfassungstyp", erfassungstyp);
			parameters.AddEquals("Mandant", mandant);

			return this.FindFirst(parameters);
		}
		#endregion
		
		#region Data-retrieval methods
		/// <summary>
		/// Omits Seriennummer, so it returns every serial number under one parent row.
		/// PJBelegePositionenLagerItem calls it with its own five key values and false; for
		/// example, (7, 1, 12, 0, 2, false) returns all serial numbers of that row.
		/// </summary>
		public static PJBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant, bool uncommittedSnapshot) 
		{
			var parameterList = new QueryParameterList();
			
	        parameterList.UncommittedSnapshot = uncommittedSnapshot;
			
	        parameterList.AddClauseParameter("BelPosID", belPosID);
	        parameterList.AddClauseParameter("BelPosStID", belPosStID);
	        parameterList.AddClauseParameter("PlatzID", platzID);
	        parameterList.AddClauseParameter("Erfassungstyp", erfassungstyp);
	        parameterList.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameterList);
		}


		#endregion
	}
}
#pragma warning restore 1591
