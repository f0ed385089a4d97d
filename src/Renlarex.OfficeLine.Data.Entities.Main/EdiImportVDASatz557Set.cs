using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// The EdiImportVDASatz557Set class represents a collection of EDIIMPORTVDA_SATZ557 entities.
	/// </summary>
	[Serializable()]
	public class EdiImportVDASatz557Set : EntitySet<EdiImportVDASatz557Item>
	{
		/// <summary>
		/// Initializes a new instance of the EdiImportVDASatz557Set class.
		/// </summary>
		public EdiImportVDASatz557Set()
		{
		}

		/// <summary>Gets the type of the entity.</summary>
		/// <value>An instance of the <see cref="T:System.Type" /> class.</value>
		public override Type EntityType
		{
			// Reports the item type rather than the set type, so generic code builds the right
			// element.
			get { return typeof( EdiImportVDASatz557Item ); }
		}

		/// <summary>
		/// Fetches a EdiImportVDASatz557Set.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="mandant"></param>
		/// <returns>An instance of the EdiImportVDASatz557Set entity containing a collection of EdiImportVDASatz557Item entities.</returns>
		public static EdiImportVDASatz557Set Fetch( IEntityAdapter adapter, short mandant)
		{
			// Fetches every record of one tenant with a committed read.
			return EdiImportVDASatz557Set.Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// Fetches a EdiImportVDASatz557Set.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">True to fetch uncommitted changes (dirty read), false otherwise.</param>
		/// <returns>An instance of the EdiImportVDASatz557Set entity containing a collection of EdiImportVDASatz557Item entities.</returns>
		public static EdiImportVDASatz557Set Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			// Dirty reads may return rows that are later rolled back.
			parameters.UncommittedSnapshot = uncommittedSnapshot;		
			// Filters on tenant only, so all positions of that tenant are returned.
			parameters.AddClauseParameter( EdiImportVDASatz557Item.MandantFieldID, mandant );
			return EdiImportVDASatz557Set.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetches a EdiImportVDASatz557Set.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="parameters">The parameters used to filter the query.</param>
		/// <returns>An instance of the EdiImportVDASatz557Set entity containing a collection of EdiImportVDASatz557Item entities.</returns>
		public static EdiImportVDASatz557Set Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Every set overload funnels into this adapter call with the assembled parameters.
			return adapter.Fetch<EdiImportVDASatz557Set>( parameters );
		}

		/// <summary>
		/// Finds an item in this collection by its primary key.
		/// </summary>
		/// <param name="id">The id of an item to find.</param>
		/// <returns>An instance of the EdiImportVDASatz557Item if found; null if otherwise.</returns>
		public EdiImportVDASatz557Item FindItem( int id )
		{
			// Searches only items already loaded in this set; no database query is made, so a
			// record not yet fetched returns null.
			return base.FindFirst( EdiImportVDASatz557Item.IdFieldID, id );
		}

		/// <summary>
		/// Fetches a EdiImportVDASatz557Set.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="stapelPosId"></param>
		/// <param name="uncommittedSnapshot">If true, include uncommitted data in the result set for this operation</param>
		/// <returns>An instance of the EdiImportVDASatz557Set entity containing a collection of EdiImportVDASatz557Item entities.</returns>
		public static EdiImportVDASatz557Set Fetch( IEntityAdapter adapter, int stapelPosId, bool uncommittedSnapshot)
		{
			// This overload has no two-argument form. An int position argument selects it, while a
			// short argument selects the tenant overload instead.
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;		
			// Filters by position only, not by tenant.
			parameters.AddClauseParameter( EdiImportVDASatz557Item.StapelPosIdFieldID, stapelPosId );
			return EdiImportVDASatz557Set.Fetch( adapter, parameters );
		}
	}
}
