using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data.Sql;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class implements the set of PpsBdeMaFmArtLpSerienNr table records.
	///	</summary>
	[Serializable]
    public class PpsBdeMaFmArtLpSerienNrSet : EntitySet<PpsBdeMaFmArtLpSerienNrItem>
    {

		/// <summary>
		/// This is the default constructor class.
		/// </summary>
		public PpsBdeMaFmArtLpSerienNrSet()
		{
		}
		
		/// <summary>
		/// This property returns the type of the current object.
		/// </summary>
		public override System.Type EntityType
		{
			get
			{
				return typeof( PpsBdeMaFmArtLpSerienNrItem );
			}
		}

		/// <summary>
		/// This static method fetches a set instance by using the entity adapter and the "partitioning key(s)".
		/// </summary>
		public static PpsBdeMaFmArtLpSerienNrSet Fetch ( IEntityAdapter adapter, short mandant )
		{
			return Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// This static method fetches a set instance by using the entity adapter and the "partitioning key(s)". This ovverride allow the developer to specify the UncommittedSnapshot parameter.
		/// </summary>
		public static PpsBdeMaFmArtLpSerienNrSet Fetch ( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The set is filtered by client only, so this returns every serial-number row of that
			// client and can be large.
			parameters.AddClauseParameter( "Mandant", mandant );
			return Fetch( adapter, parameters );
		}

		/// <summary>
		/// This static method fetches an entity instance by using the entity adapter and a list of clause parameters.
		/// </summary>
		public static PpsBdeMaFmArtLpSerienNrSet Fetch ( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// All Fetch overloads of this set end here, so the adapter alone decides ordering and
			// empty-result handling.
			return adapter.Fetch<PpsBdeMaFmArtLpSerienNrSet>( parameters );
		}
		
        public PpsBdeMaFmArtLpSerienNrItem FindItem(
			int buchungsId,
			short artIndex,
			int platzId,
			string serienNr,
			short mandant)
        {
			// The search runs over rows already loaded into this set and does not query the
			// database.
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals("BuchungsId", buchungsId);
			predicate.AddEquals("ArtIndex", artIndex);
			predicate.AddEquals("PlatzId", platzId);
			predicate.AddEquals("SerienNr", serienNr);
			predicate.AddEquals("Mandant", mandant);
			// FindFirst returns the first row matching all five values; with a full key that is
			// the only match.
			return FindFirst(predicate);
        }
		/// <summary>
		/// Leaves out the serial number, so this loads every serial-number row of one article and
		/// storage-location detail.
		/// </summary>
		public static PpsBdeMaFmArtLpSerienNrSet Fetch ( IEntityAdapter adapter, int buchungsId, short artIndex, int platzId, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter( "BuchungsId", buchungsId );
			parameters.AddClauseParameter( "ArtIndex", artIndex );
			parameters.AddClauseParameter( "PlatzId", platzId );
			parameters.AddClauseParameter( "Mandant", mandant );
			return Fetch( adapter, parameters );
		}
	}
}
