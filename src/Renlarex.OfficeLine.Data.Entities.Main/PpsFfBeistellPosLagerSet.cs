using System;
using System.Data.SqlClient;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// PpsFfBeistellPosLagerItem collection class.
	/// 
    /// </summary>
	[Serializable]
	public class PpsFfBeistellPosLagerSet : EntitySet<PpsFfBeistellPosLagerItem>
    {
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsFfBeistellPosLagerSet"></see> class.
		/// </summary>
		public PpsFfBeistellPosLagerSet()
		{	
		}
		

		public override Type EntityType
		{
			get {return typeof(PpsFfBeistellPosLagerItem);}
		}
		
        #region Static Methods		
		
		#region Fetch
		/// <summary>
		///	Retrieves a collection of PpsFfBeistellPosLagerItem items with the specified criteria.
		/// </summary>
		public static PpsFfBeistellPosLagerSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}
		
		
		/// <summary>
		///	Retrieves a collection of PpsFfBeistellPosLagerItem items with the specified criteria.
		/// </summary>
		/// <param name="uncommittedSnapshot">True to read uncommited Data</param>
		public static PpsFfBeistellPosLagerSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
            // Returns every storage row of the client, across all positions.
            parameters.AddClauseParameter("Mandant", mandant );
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches the specified entity set.
		/// </summary>
		public static PpsFfBeistellPosLagerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
            return adapter.Fetch<PpsFfBeistellPosLagerSet>(parameters);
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
		public PpsFfBeistellPosLagerItem FindItem(int belId, int belPosId, int platzId, short mandant)
		{
			// Searches only the items already held in this set, without a database query; the
			// first match is returned.
			PredicatePropertyCollection parms = new PredicatePropertyCollection();			
            parms.AddEquals("BelId", belId );	
            parms.AddEquals("BelPosId", belPosId );	
            parms.AddEquals("PlatzId", platzId );	
            parms.AddEquals("Mandant", mandant );	
			return FindFirst(parms);		
		}

		/// <summary>
		/// Fetches a set of PpsFfBeistellPosLagerSet which matches the specified criteria.
		/// </summary>
		public static PpsFfBeistellPosLagerSet Fetch(IEntityAdapter adapter, int belId, int belPosId, short mandant, bool uncommittedSnapshot)
		{
            // Only BelId, BelPosId and Mandant are filtered, so every storage place of one
            // position is returned.
            QueryParameterList parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter("BelId", belId );
            parameters.AddClauseParameter("BelPosId", belPosId );
            parameters.AddClauseParameter("Mandant", mandant );
						
			return Fetch(adapter, parameters);
		}		
		#endregion
	}
}
