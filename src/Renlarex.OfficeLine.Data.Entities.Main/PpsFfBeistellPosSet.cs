using System;
using System.Data.SqlClient;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// PpsFfBeistellPosItem collection class.
	/// 
    /// </summary>
	[Serializable]
	public class PpsFfBeistellPosSet : EntitySet<PpsFfBeistellPosItem>
    {
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsFfBeistellPosSet"></see> class.
		/// </summary>
		public PpsFfBeistellPosSet()
		{	
		}
		

		public override Type EntityType
		{
			get {return typeof(PpsFfBeistellPosItem);}
		}
		
        #region Static Methods		
		
		#region Fetch
		/// <summary>
		///	Retrieves a collection of PpsFfBeistellPosItem items with the specified criteria.
		/// </summary>
		public static PpsFfBeistellPosSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		
		
		/// <summary>
		///	Retrieves a collection of PpsFfBeistellPosItem items with the specified criteria.
		/// </summary>
		/// <param name="uncommittedSnapshot">True to read uncommited Data</param>
		public static PpsFfBeistellPosSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
            // Returns every position of the client across all documents.
            parameters.AddClauseParameter("Mandant", mandant );
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches the specified entity set.
		/// </summary>
		public static PpsFfBeistellPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
            return adapter.Fetch<PpsFfBeistellPosSet>(parameters);
		}
		#endregion
		


		#endregion
		
		#region Special finders
		
		/// <summary>
		///	Finds and retrieves item with matching specified primary Keys.
		/// </summary>
		/// <param name="belId">Primary key field.</param>
		/// <param name="belPosId">Primary key field.</param>
		/// <param name="mandant">Primary key field.</param>
		public PpsFfBeistellPosItem FindItem(int belId, int belPosId, short mandant)
		{
			// Searches only positions already loaded in the set; the first match is returned.
			PredicatePropertyCollection parms = new PredicatePropertyCollection();			
            parms.AddEquals("BelId", belId );	
            parms.AddEquals("BelPosId", belPosId );	
            parms.AddEquals("Mandant", mandant );	
			return FindFirst(parms);		
		}

		/// <summary>
		/// Fetches a set of PpsFfBeistellPosSet which matches the specified criteria.
		/// </summary>
		public static PpsFfBeistellPosSet Fetch(IEntityAdapter adapter, int belId, short mandant, bool uncommittedSnapshot)
		{
            // Without BelPosId this returns all positions of one document.
            QueryParameterList parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter("BelId", belId );
            parameters.AddClauseParameter("Mandant", mandant );
						
			return Fetch(adapter, parameters);
		}		
		#endregion
	}
}
