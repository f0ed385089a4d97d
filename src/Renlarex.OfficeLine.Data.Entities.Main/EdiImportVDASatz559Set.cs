using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// The EdiImportVDASatz559Set class represents a collection of EDIIMPORTVDA_SATZ559 entities.
	/// </summary>
	[Serializable()]
	public class EdiImportVDASatz559Set : EntitySet<EdiImportVDASatz559Item>
	{
		/// <summary>
		/// Initializes a new instance of the EdiImportVDASatz559Set class.
		/// </summary>
		public EdiImportVDASatz559Set()
		{
		}

		/// <summary>Gets the type of the entity.</summary>
		/// <value>An instance of the <see cref="T:System.Type" /> class.</value>
		public override Type EntityType
		{
			// Element type of the set, used by generic code to create items.
			get { return typeof( EdiImportVDASatz559Item ); }
		}

		/// <summary>
		/// Fetches a EdiImportVDASatz559Set.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="mandant"></param>
		/// <returns>An instance of the EdiImportVDASatz559Set entity containing a collection of EdiImportVDASatz559Item entities.</returns>
		public static EdiImportVDASatz559Set Fetch( IEntityAdapter adapter, short mandant)
		{
			// All records of one tenant, read with committed data.
			return EdiImportVDASatz559Set.Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// Fetches a EdiImportVDASatz559Set.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">True to fetch uncommitted changes (dirty read), false otherwise.</param>
		/// <returns>An instance of the EdiImportVDASatz559Set entity containing a collection of EdiImportVDASatz559Item entities.</returns>
		public static EdiImportVDASatz559Set Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			// A dirty read may include rows that are not yet committed.
			parameters.UncommittedSnapshot = uncommittedSnapshot;		
			parameters.AddClauseParameter( EdiImportVDASatz559Item.MandantFieldID, mandant );
			// Filters on tenant only, across all positions.
			return EdiImportVDASatz559Set.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetches a EdiImportVDASatz559Set.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="parameters">The parameters used to filter the query.</param>
		/// <returns>An instance of the EdiImportVDASatz559Set entity containing a collection of EdiImportVDASatz559Item entities.</returns>
		public static EdiImportVDASatz559Set Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Common adapter call for every set fetch.
			return adapter.Fetch<EdiImportVDASatz559Set>( parameters );
		}

		/// <summary>
		/// Finds an item in this collection by its primary key.
		/// </summary>
		/// <param name="id">The id of an item to find.</param>
		/// <returns>An instance of the EdiImportVDASatz559Item if found; null if otherwise.</returns>
		public EdiImportVDASatz559Item FindItem( int id )
		{
			// Looks only among items already in memory and returns null when none matches.
			return base.FindFirst( EdiImportVDASatz559Item.IdFieldID, id );
		}

		/// <summary>
		/// Fetches a EdiImportVDASatz559Set.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="stapelPosId"></param>
		/// <param name="uncommittedSnapshot">If true, include uncommitted data in the result set for this operation</param>
		/// <returns>An instance of the EdiImportVDASatz559Set entity containing a collection of EdiImportVDASatz559Item entities.</returns>
		public static EdiImportVDASatz559Set Fetch( IEntityAdapter adapter, int stapelPosId, bool uncommittedSnapshot)
		{
			// Needs an int and the explicit bool; a short argument binds to the tenant overload
			// instead.
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;		
			// Filters by position without restricting the tenant.
			parameters.AddClauseParameter( EdiImportVDASatz559Item.StapelPosIdFieldID, stapelPosId );
			return EdiImportVDASatz559Set.Fetch( adapter, parameters );
		}
	}
}
