/*
 * Holds a collection of PJBelegePositionenLagerItem rows. It can load them through an adapter or
 * find one among the items already in the set. Each static Fetch ends in the overload that takes a
 * QueryParameterList and passes it to the adapter; the overloads differ only in which equality
 * clauses they add.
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
	public class PJBelegePositionenLagerSet : EntitySet<PJBelegePositionenLagerItem>
	{
		#region .ctors
		public PJBelegePositionenLagerSet()
		{
		}
		#endregion
		
		#region Overrides
		public override Type EntityType
		{
			get { return typeof(PJBelegePositionenLagerItem); }
		}
		#endregion
		
		#region Public static methods
		
		/// <summary>
		/// Loads all rows of one Mandant, with uncommittedSnapshot false.
		/// </summary>
		public static PJBelegePositionenLagerSet Fetch(IEntityAdapter adapter, short mandant) 
		{
			return Fetch(adapter, mandant, false);
		}

		public static PJBelegePositionenLagerSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot ) 
		{
			var parameterList = new QueryParameterList();
			
	        parameterList.UncommittedSnapshot = uncommittedSnapshot;
	        parameterList.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameterList);
		}
		
		public static PJBelegePositionenLagerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<PJBelegePositionenLagerSet>(parameters);
		}

		#endregion

		#region Public methods
		/// <summary>
		/// Searches this set's items for the one equal on all five key fields, without using an
		/// adapter. The property names match the item's FieldID constants.
		/// </summary>
		public PJBelegePositionenLagerItem FindItem(int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant)
		{
			var parameters = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			parameters.AddEquals("BelPosID", belPosID);
			parameters.AddEquals("BelPosStID", belPosStID);
			parameters.AddEquals("PlatzID", platzID);
			parameters.AddEquals("Erfassungstyp", erfassungstyp);
			parameters.AddEquals("Mandant", mandant);

			return this.FindFirst(parameters);
		}
		#endregion
		
		#region Data-retrieval methods
		/// <summary>
		/// Loads every row under one position across all BelPosStID and PlatzID values. For
		/// example, (5, 1, 3, false) filters on BelPosID=5, Erfassungstyp=1, Mandant=3.
		/// </summary>
		public static PJBelegePositionenLagerSet Fetch(IEntityAdapter adapter, int belPosID, int erfassungstyp, short mandant, bool uncommittedSnapshot) 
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
