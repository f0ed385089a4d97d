using System;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Base class for type 'Druckbelege' that represents a collection of 'DruckbelegeItem' instances.
	/// </summary>
	[Serializable]
	public class DruckbelegeSet : EntitySet<DruckbelegeItem>
	{
		#region Constructors

		public DruckbelegeSet() : base()
		{
		}

		#endregion

		#region IEntity Members

		public override Type EntityType
		{
			get { return typeof( DruckbelegeItem ); }
		}

		#endregion

		#region Static Methods

		/// <summary>
		/// Returns a collection of 'Druckbelege' instances.
		/// </summary>
		/// <param name="adapter">The adapter that is used to fetch the elements of this set and their child sets.</param>
		public static DruckbelegeSet Fetch( IEntityAdapter adapter )
		{
			// Fetches every Druckbelege record without a filter, reading committed data only.
			return Fetch( adapter, false );
		}

		/// <summary>
		/// Returns a collection of 'Druckbelege' instances.
		/// </summary>
		/// <param name="adapter">The adapter that is used to fetch the elements of this set and their child sets.</param>
		/// <param name="uncommittedSnapshot">If uncommitted transactions are to be read when isolation level is set to ReadCommittedSnapshot.</param>
		public static DruckbelegeSet Fetch( IEntityAdapter adapter, bool uncommittedSnapshot )
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// No clause parameters are added, so the query returns the whole table.
			return DruckbelegeSet.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Returns a collection of 'Druckbelege' instances. The elements to return
		/// matching a predicate in the form similar to 'ABC = X AND DEF = Y'.
		/// </summary>
		/// <param name="adapter">The adapter that is used to fetch the elements of this set and their child sets.</param>
		/// <param name="parameters"></param>
		public static DruckbelegeSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<DruckbelegeSet>( parameters );
		}

		#endregion

		#region Public Methods

		/// <summary>
		/// Returns the item with the specified key.
		/// </summary>
		/// <param name="druckbeleg">Value of 'Druckbeleg'.</param>
		/// <param name="typ">Value of 'Typ'.</param>
		/// <returns></returns>
		public DruckbelegeItem FindItem( short druckbeleg, short typ )
		{
			// Matches on Druckbeleg and Typ only. There is no Mandant condition, unlike
			// DruckbelegeKorrespondenzSet.FindItem.
			var predicates = new PredicatePropertyCollection();
			predicates.AddEquals( "Druckbeleg", druckbeleg );
			predicates.AddEquals( "Typ", typ );
			return this.FindFirst( predicates );
		}

		#endregion
	}
} // Renlarex.OfficeLine.Data.Entities
