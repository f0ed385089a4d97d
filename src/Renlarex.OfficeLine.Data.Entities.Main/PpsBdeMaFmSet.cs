using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Sql;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class implements the set of PpsBdeMaFm table records.
	///	</summary>
	[Serializable]
    public class PpsBdeMaFmSet : EntitySet<PpsBdeMaFmItem>
    {

		/// <summary>
		/// This is the default constructor class.
		/// </summary>
		public PpsBdeMaFmSet()
		{
		}
		
		/// <summary>
		/// This property returns the type of the current object.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof( PpsBdeMaFmItem );
			}
		}

		/// <summary>
		/// This static method fetches a set instance by using the entity adapter and the "partitioning key(s)".
		/// </summary>
		public static PpsBdeMaFmSet Fetch ( IEntityAdapter adapter, short mandant )
		{
			return Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// This static method fetches a set instance by using the entity adapter and the "partitioning key(s)". This ovverride allow the developer to specify the UncommittedSnapshot parameter.
		/// </summary>
		public static PpsBdeMaFmSet Fetch ( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The set is filtered by client only, so this returns every booking of that client.
			parameters.AddClauseParameter( "Mandant", mandant );
			return Fetch( adapter, parameters );
		}

		/// <summary>
		/// This static method fetches an entity instance by using the entity adapter and a list of clause parameters.
		/// </summary>
		public static PpsBdeMaFmSet Fetch ( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<PpsBdeMaFmSet>( parameters );
		}
		
        public PpsBdeMaFmItem FindItem(
			int buchungsId,
			short mandant)
        {
			// Searches only rows already loaded into this set and never queries the database.
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals("BuchungsId", buchungsId);
			predicate.AddEquals("Mandant", mandant);
			// Both key columns are matched, so at most one loaded booking fits, and FindFirst
			// yields it.
			return FindFirst(predicate);
        }
	}
}
