using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// The EdiNormSatzartenSet class represents a collection of EDI_NORM_SATZARTEN entities.
	/// </summary>
	[Serializable()]
	public class EdiNormSatzartenSet : EntitySet<EdiNormSatzartenItem>
	{
		/// <summary>
		/// Initializes a new instance of the EdiNormSatzartenSet class.
		/// </summary>
		public EdiNormSatzartenSet()
		{
		}

		/// <summary>Gets the type of the entity.</summary>
		/// <value>An instance of the <see cref="T:System.Type" /> class.</value>
		public override Type EntityType
		{
			// Element type of the set.
			get { return typeof( EdiNormSatzartenItem ); }
		}

		/// <summary>
		/// Fetches a EdiNormSatzartenSet.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="mandant"></param>
		/// <returns>An instance of the EdiNormSatzartenSet entity containing a collection of EdiNormSatzartenItem entities.</returns>
		public static EdiNormSatzartenSet Fetch( IEntityAdapter adapter, short mandant)
		{
			// All record types of one tenant, read with committed data.
			return EdiNormSatzartenSet.Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// Fetches a EdiNormSatzartenSet.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">True to fetch uncommitted changes (dirty read), false otherwise.</param>
		/// <returns>An instance of the EdiNormSatzartenSet entity containing a collection of EdiNormSatzartenItem entities.</returns>
		public static EdiNormSatzartenSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;		
			// Filters on tenant only, across every Norm and Adressat.
			parameters.AddClauseParameter( EdiNormSatzartenItem.MandantFieldID, mandant );
			return EdiNormSatzartenSet.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetches a EdiNormSatzartenSet.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="parameters">The parameters used to filter the query.</param>
		/// <returns>An instance of the EdiNormSatzartenSet entity containing a collection of EdiNormSatzartenItem entities.</returns>
		public static EdiNormSatzartenSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Common adapter call for every set fetch.
			return adapter.Fetch<EdiNormSatzartenSet>( parameters );
		}

		/// <summary>
		/// Finds an item in this collection by its primary key.
		/// </summary>
		/// <param name="satzart"></param>
		/// <param name="norm"></param>
		/// <param name="adressat"></param>
		/// <param name="mandant"></param>
		/// <returns>An instance of the EdiNormSatzartenItem if found; null if otherwise.</returns>
		public EdiNormSatzartenItem FindItem( string satzart, string norm, int adressat, short mandant)
		{
			// Matches all four key parts among items already loaded and returns null otherwise; no
			// database query is made.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals( "Satzart", satzart );
			predicates.AddEquals( "Norm", norm );
			predicates.AddEquals( "Adressat", adressat );
			predicates.AddEquals( "Mandant", mandant );
			return base.FindFirst( predicates );
		}

		/// <summary>
		/// Fetches a EdiNormSatzartenSet.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="norm"></param>
		/// <param name="adressat"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">True to fetch uncommitted changes (dirty read), false otherwise.</param>
		/// <returns>An instance of the EdiNormSatzartenSet entity containing a collection of EdiNormSatzartenItem entities.</returns>
		public static EdiNormSatzartenSet Fetch( IEntityAdapter adapter, string norm, int adressat, short mandant, bool uncommittedSnapshot)
		{
			// Fetches every record type of one parent definition. EdiNormenItem uses this overload
			// to fill its related set.
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;		
			// The three clauses mirror the parent key; all must match, or types of other
			// definitions would be included.
			parameters.AddClauseParameter( EdiNormSatzartenItem.NormFieldID, norm );
			parameters.AddClauseParameter( EdiNormSatzartenItem.AdressatFieldID, adressat );
			parameters.AddClauseParameter( EdiNormSatzartenItem.MandantFieldID, mandant );
			return EdiNormSatzartenSet.Fetch( adapter, parameters );
		}
	}
}
