using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// The EdiNormenSet class represents a collection of EDI_NORMEN entities.
	/// </summary>
	[Serializable()]
	public class EdiNormenSet : EntitySet<EdiNormenItem>
	{
		/// <summary>
		/// Initializes a new instance of the EdiNormenSet class.
		/// </summary>
		public EdiNormenSet()
		{
		}

		/// <summary>Gets the type of the entity.</summary>
		/// <value>An instance of the <see cref="T:System.Type" /> class.</value>
		public override Type EntityType
		{
			// Element type of the set.
			get { return typeof( EdiNormenItem ); }
		}

		/// <summary>
		/// Fetches a EdiNormenSet.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="mandant"></param>
		/// <returns>An instance of the EdiNormenSet entity containing a collection of EdiNormenItem entities.</returns>
		public static EdiNormenSet Fetch( IEntityAdapter adapter, short mandant)
		{
			// All definitions of one tenant, read with committed data.
			return EdiNormenSet.Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// Fetches a EdiNormenSet.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">True to fetch uncommitted changes (dirty read), false otherwise.</param>
		/// <returns>An instance of the EdiNormenSet entity containing a collection of EdiNormenItem entities.</returns>
		public static EdiNormenSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;		
			// Filters on tenant only, across every Norm and Adressat.
			parameters.AddClauseParameter( EdiNormenItem.MandantFieldID, mandant );
			return EdiNormenSet.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetches a EdiNormenSet.
		/// </summary>
		/// <param name="adapter">The adapter used to manage database connections.</param>
		/// <param name="parameters">The parameters used to filter the query.</param>
		/// <returns>An instance of the EdiNormenSet entity containing a collection of EdiNormenItem entities.</returns>
		public static EdiNormenSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Common adapter call for every set fetch.
			return adapter.Fetch<EdiNormenSet>( parameters );
		}

		/// <summary>
		/// Finds an item in this collection by its primary key.
		/// </summary>
		/// <param name="norm"></param>
		/// <param name="adressat"></param>
		/// <param name="mandant"></param>
		/// <returns>An instance of the EdiNormenItem if found; null if otherwise.</returns>
		public EdiNormenItem FindItem( string norm, int adressat, short mandant)
		{
			// Matches all three key parts among items already loaded; returns null when none
			// matches, without querying the database.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals( "Norm", norm );
			predicates.AddEquals( "Adressat", adressat );
			predicates.AddEquals( "Mandant", mandant );
			return base.FindFirst( predicates );
		}
	}
}
