using System;
using System.Data.SqlClient;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// PpsFfBeistellPosSerienNrItem collection class.
	/// 
    /// </summary>
	[Serializable]
	public class PpsFfBeistellPosSerienNrSet : EntitySet<PpsFfBeistellPosSerienNrItem>
    {
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsFfBeistellPosSerienNrSet"></see> class.
		/// </summary>
		public PpsFfBeistellPosSerienNrSet()
		{	
		}
		

		public override Type EntityType
		{
			get {return typeof(PpsFfBeistellPosSerienNrItem);}
		}
		
        #region Static Methods		
		
		#region Fetch
		/// <summary>
		///	Retrieves a collection of PpsFfBeistellPosSerienNrItem items with the specified criteria.
		/// </summary>
		public static PpsFfBeistellPosSerienNrSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		
		
		/// <summary>
		///	Retrieves a collection of PpsFfBeistellPosSerienNrItem items with the specified criteria.
		/// </summary>
		/// <param name="uncommittedSnapshot">True to read uncommited Data</param>
		public static PpsFfBeistellPosSerienNrSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
            // Returns every serial row of the client, across all positions and places.
            parameters.AddClauseParameter("Mandant", mandant );
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches the specified entity set.
		/// </summary>
		public static PpsFfBeistellPosSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
            return adapter.Fetch<PpsFfBeistellPosSerienNrSet>(parameters);
		}
		#endregion
		


		#endregion
		
		#region Special finders
		
		/// <summary>
		///	Finds and retrieves item with matching specified primary Keys.
		/// </summary>
		/// <param name="belId">Primary key field.</param>
		/// <param name="belPosId">Primary key field.</param>
		/// <param name="platzId">Primary key field.</param>
		/// <param name="mandant">Primary key field.</param>
		/// <param name="seriennummer">Primary key field.</param>
		public PpsFfBeistellPosSerienNrItem FindItem(int belId, int belPosId, int platzId, short mandant, string seriennummer)
		{
			// Searches only items already loaded in the set; the first match is returned.
			PredicatePropertyCollection parms = new PredicatePropertyCollection();			
            parms.AddEquals("BelId", belId );	
            parms.AddEquals("BelPosId", belPosId );	
            parms.AddEquals("PlatzId", platzId );	
            parms.AddEquals("Mandant", mandant );	
            parms.AddEquals("Seriennummer", seriennummer );	
			return FindFirst(parms);		
		}

		/// <summary>
		/// Fetches a set of PpsFfBeistellPosSerienNrSet which matches the specified criteria.
		/// </summary>
		public static PpsFfBeistellPosSerienNrSet Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant, bool uncommittedSnapshot)
		{
            // Filters by the owning storage row's four keys, returning all of its serial numbers.
            QueryParameterList parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter("BelId", belId );
            parameters.AddClauseParameter("BelPosId", belPosId );
            parameters.AddClauseParameter("PlatzId", platzId );
            parameters.AddClauseParameter("Mandant", mandant );
						
			return Fetch(adapter, parameters);
		}		
		#endregion
	}
}
