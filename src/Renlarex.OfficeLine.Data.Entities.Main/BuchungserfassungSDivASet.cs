#region Using Directives

using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region BuchungserfassungSDivASet

	/// <summary>
	/// Implementation of the <c>BuchungserfassungSDivASet</c> class. This class should be used to fetch a collection 
	/// of <see cref="BuchungserfassungSDivAItem"/> items.
	/// </summary>
	[Serializable]
	public class BuchungserfassungSDivASet : EntitySet<BuchungserfassungSDivAItem>
	{
		#region Constructor

		public BuchungserfassungSDivASet()
		{
		}
		#endregion		
		
		#region BuchungserfassungSDivASet Specific Properties

		/// <summary>
		/// Gets the value indicating the type of the items that composes this <see cref="EntitySet{T}"/>.
		/// </summary>
		public override Type EntityType
		{
			get 
			{
				return typeof( BuchungserfassungSDivAItem );
			}
		}
		#endregion
		
		#region Fetch Methods

		/// <summary>
		/// Fetches a BuchungserfassungSDivAItem's list.
		/// </summary>
		/// <param name="adapter">
		///	Entity adapter to be used to fetch this item's list.
		/// </param>
		/// <param name="mandant">
		/// Mandant entity value.
		/// </param>
		/// <returns>
		/// The fetched list of BuchungserfassungSDivASet type.
		/// </returns>
		public static BuchungserfassungSDivASet Fetch( IEntityAdapter adapter, short mandant )
		{
			// Defaults to a committed read of all entries for the given client.
			return BuchungserfassungSDivASet.Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// Fetches a BuchungserfassungSDivAItem's list.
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
		/// The fetched list of BuchungserfassungSDivASet type.
		/// </returns>
		public static BuchungserfassungSDivASet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			// When true, rows from uncommitted transactions may be included in the list.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The literal must stay equal to BuchungserfassungSDivAItem.MandantFieldID; a rename
			// of the column constant is not picked up here.
			parameters.AddClauseParameter( "Mandant", mandant );
			return BuchungserfassungSDivASet.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetches a BuchungserfassungSDivAItem's list.
		/// </summary>
		/// <param name="adapter">
		/// Entity adapter to be used to fetch this item's list.
		/// </param>
		/// <param name="parameters">
		/// Parameters to be used in the the fetch execution.
		/// </param>
		/// <returns>
		/// The fetched list of BuchungserfassungSDivASet type.
		/// </returns>
		public static BuchungserfassungSDivASet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<BuchungserfassungSDivASet>( parameters );
		}
		#endregion

        public BuchungserfassungSDivAItem FindItem(int iD)
        {
            // Searches only the items already loaded in this set and issues no query; with
            // duplicate IDs the first match is returned.
            return base.FindFirst("ID", iD);
        }
    }
	#endregion
}
