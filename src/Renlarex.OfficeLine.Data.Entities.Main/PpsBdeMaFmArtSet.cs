using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Sql;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class implements the set of PpsBdeMaFmArt table records.
	///	</summary>
	[Serializable]
    public class PpsBdeMaFmArtSet : EntitySet<PpsBdeMaFmArtItem>
    {

		/// <summary>
		/// This is the default constructor class.
		/// </summary>
		public PpsBdeMaFmArtSet()
		{
		}
		
		/// <summary>
		/// This property returns the type of the current object.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof( PpsBdeMaFmArtItem );
			}
		}

		/// <summary>
		/// This static method fetches a set instance by using the entity adapter and the "partitioning key(s)".
		/// </summary>
		public static PpsBdeMaFmArtSet Fetch ( IEntityAdapter adapter, short mandant )
		{
			return Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// This static method fetches a set instance by using the entity adapter and the "partitioning key(s)". This ovverride allow the developer to specify the UncommittedSnapshot parameter.
		/// </summary>
		public static PpsBdeMaFmArtSet Fetch ( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( "Mandant", mandant );
			// Loads every article row of the client across all bookings.
			return Fetch( adapter, parameters );
		}

		/// <summary>
		/// This static method fetches an entity instance by using the entity adapter and a list of clause parameters.
		/// </summary>
		public static PpsBdeMaFmArtSet Fetch ( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<PpsBdeMaFmArtSet>( parameters );
		}
		
        public PpsBdeMaFmArtItem FindItem(
			int buchungsId,
			short artIndex,
			short mandant)
        {
			// Searches rows already loaded into this set without going to the database.
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals("BuchungsId", buchungsId);
			predicate.AddEquals("ArtIndex", artIndex);
			predicate.AddEquals("Mandant", mandant);
			return FindFirst(predicate);
        }
		/// <summary>
		/// This is the query behind a booking's RelatedPpsBdeMaFmArt, loading all article rows of
		/// one booking.
		/// </summary>
		public static PpsBdeMaFmArtSet Fetch ( IEntityAdapter adapter, int buchungsId, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( "BuchungsId", buchungsId );
			parameters.AddClauseParameter( "Mandant", mandant );
			return Fetch( adapter, parameters );
		}
	}
}
