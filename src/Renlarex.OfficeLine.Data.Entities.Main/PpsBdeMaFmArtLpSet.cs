using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Sql;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class implements the set of PpsBdeMaFmArtLp table records.
	///	</summary>
	[Serializable]
    public class PpsBdeMaFmArtLpSet : EntitySet<PpsBdeMaFmArtLpItem>
    {

		/// <summary>
		/// This is the default constructor class.
		/// </summary>
		public PpsBdeMaFmArtLpSet()
		{
		}
		
		/// <summary>
		/// This property returns the type of the current object.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof( PpsBdeMaFmArtLpItem );
			}
		}

		/// <summary>
		/// This static method fetches a set instance by using the entity adapter and the "partitioning key(s)".
		/// </summary>
		public static PpsBdeMaFmArtLpSet Fetch ( IEntityAdapter adapter, short mandant )
		{
			return Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// This static method fetches a set instance by using the entity adapter and the "partitioning key(s)". This ovverride allow the developer to specify the UncommittedSnapshot parameter.
		/// </summary>
		public static PpsBdeMaFmArtLpSet Fetch ( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( "Mandant", mandant );
			// Loads every article and storage-location row of the client, whatever booking it
			// belongs to.
			return Fetch( adapter, parameters );
		}

		/// <summary>
		/// This static method fetches an entity instance by using the entity adapter and a list of clause parameters.
		/// </summary>
		public static PpsBdeMaFmArtLpSet Fetch ( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<PpsBdeMaFmArtLpSet>( parameters );
		}
		
        public PpsBdeMaFmArtLpItem FindItem(
			int buchungsId,
			short artIndex,
			int platzId,
			short mandant)
        {
			// Searches only rows already loaded into this set; rows not fetched into it are never
			// found.
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals("BuchungsId", buchungsId);
			predicate.AddEquals("ArtIndex", artIndex);
			predicate.AddEquals("PlatzId", platzId);
			predicate.AddEquals("Mandant", mandant);
			// All four values are matched, so the result is the single row with that key if the
			// set holds it.
			return FindFirst(predicate);
        }
		/// <summary>
		/// Leaves out the location, so this loads every storage-location row of one article line of
		/// a booking.
		/// </summary>
		public static PpsBdeMaFmArtLpSet Fetch ( IEntityAdapter adapter, int buchungsId, short artIndex, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( "BuchungsId", buchungsId );
			parameters.AddClauseParameter( "ArtIndex", artIndex );
			parameters.AddClauseParameter( "Mandant", mandant );
			return Fetch( adapter, parameters );
		}
	}
}
