#region Using Directives

using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region BuchungserfassungSDivBGSet

	/// <summary>
	/// Implementation of the <c>BuchungserfassungSDivBGSet</c> class. This class should be used to fetch a collection 
	/// of <see cref="BuchungserfassungSDivBGItem"/> items.
	/// </summary>
	[Serializable]
	public class BuchungserfassungSDivBGSet : EntitySet<BuchungserfassungSDivBGItem>
	{
		#region Constructor

		public BuchungserfassungSDivBGSet()
		{
		}
		#endregion		
		
		#region BuchungserfassungSDivBGSet Specific Properties

		/// <summary>
		/// Gets the value indicating the type of the items that composes this <see cref="EntitySet{T}"/>.
		/// </summary>
		public override Type EntityType
		{
			get 
			{
				return typeof( BuchungserfassungSDivBGItem );
			}
		}
		#endregion
		
		#region Fetch Methods

		/// <summary>
		/// Fetches a BuchungserfassungSDivBGItem's list.
		/// </summary>
		/// <param name="adapter">
		///	Entity adapter to be used to fetch this item's list.
		/// </param>
		/// <param name="mandant">
		/// Mandant entity value.
		/// </param>
		/// <returns>
		/// The fetched list of BuchungserfassungSDivBGSet type.
		/// </returns>
		public static BuchungserfassungSDivBGSet Fetch( IEntityAdapter adapter, short mandant )
		{
			// Defaults to a committed read of all entries for the given client.
			return BuchungserfassungSDivBGSet.Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// Fetches a BuchungserfassungSDivBGItem's list.
		/// </summary>
		/// <param name="adapter">
		///	Entity adapter to be used to fetch this item's list.
		/// </param>
		/// <param name="mandant">
		/// Mandant entity value.
		/// </param>
		/// <param name="uncommittedSnapshot">
		/// Indicates if this operation will allow to read changes that weren't committed to the database yet.
		/// </param>
		/// <returns>
		/// The fetched list of BuchungserfassungSDivBGSet type.
		/// </returns>
		public static BuchungserfassungSDivBGSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			// When true, rows from uncommitted transactions may be included in the list.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must stay equal to BuchungserfassungSDivBGItem.MandantFieldID; a rename
			// of the column constant is not picked up here.
			parameters.AddClauseParameter( "Mandant", mandant );
			return BuchungserfassungSDivBGSet.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetches a BuchungserfassungSDivBGItem's list.
		/// </summary>
		/// <param name="adapter">
		/// Entity adapter to be used to fetch this item's list.
		/// </param>
		/// <param name="parameters">
		/// Parameters to be used in the the fetch execution.
		/// </param>
		/// <returns>
		/// The fetched list of BuchungserfassungSDivBGSet type.
		/// </returns>
		public static BuchungserfassungSDivBGSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<BuchungserfassungSDivBGSet>( parameters );
		}
		#endregion

        public BuchungserfassungSDivBGItem FindItem(int iD)
        {
            // Searches only the items already loaded in this set and issues no query; with
            // duplicate IDs the first match is returned.
            return base.FindFirst("ID", iD);
        }

        /// <summary>
        /// Fetches a BuchungserfassungSDivBGItem's list.
        /// </summary>
        /// <param name="adapter">
        ///	Entity adapter to be used to fetch this item's list.
        /// </param>
        /// <param name="tan">
        /// Tan entity value.
        /// </param>
        /// <param name="mandant">
        /// Mandant entity value.
        /// </param>
        /// <param name="uncommittedSnapshot">
        /// Indicates if this operation will allow to read changes that weren't committed to the database yet.
        /// </param>
        /// <returns>
        /// The fetched list of BuchungserfassungSDivBGSet type.
        /// </returns>
        public static BuchungserfassungSDivBGSet Fetch(IEntityAdapter adapter, int tan, short mandant, bool uncommittedSnapshot)
        {
            // Narrows the list to one transaction number within one client; both clauses are
            // added, so an entry matches only when Tan and Mandant both equal the given values.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The literal column names must stay in step with TanFieldID and MandantFieldID on the
            // item class, since a rename there is not picked up here.
            parameters.AddClauseParameter("Tan", tan);
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }
	}
	#endregion
}
