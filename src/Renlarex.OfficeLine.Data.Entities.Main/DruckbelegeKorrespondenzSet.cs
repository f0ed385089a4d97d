using System;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Base class for type 'Druckbelege_Korrespondenz' that represents a collection of 'DruckbelegeKorrespondenzItem' instances.
	/// </summary>
	[Serializable]
	public class DruckbelegeKorrespondenzSet : EntitySet<DruckbelegeKorrespondenzItem>
	{
		#region Constructors

		public DruckbelegeKorrespondenzSet() : base()
		{
		}

		#endregion

		#region IEntity Members

		public override Type EntityType
		{
			get { return typeof( DruckbelegeKorrespondenzItem ); }
		}

		#endregion

		#region Static Methods

		/// <summary>
		/// Returns a collection of 'DruckbelegeKorrespondenz' instances.
		/// </summary>
		/// <param name="adapter">The adapter that is used to fetch the elements of this set and their child sets.</param>
		/// <param name="mandant">Fetch only 'DruckbelegeKorrespondenz' instances with 'Mandant' field value {Mandant}.</param>
		public static DruckbelegeKorrespondenzSet Fetch( IEntityAdapter adapter, short mandant )
		{
			return Fetch( adapter, mandant, false );
		}

		/// <summary>
		/// Returns a collection of 'DruckbelegeKorrespondenz' instances.
		/// </summary>
		/// <param name="adapter">The adapter that is used to fetch the elements of this set and their child sets.</param>
		/// <param name="mandant">Fetch only 'DruckbelegeKorrespondenz' instances with 'Mandant' field value {Mandant}.</param>
		/// <param name="uncommittedSnapshot">If uncommitted transactions are to be read when isolation level is set to ReadCommittedSnapshot.</param>
		public static DruckbelegeKorrespondenzSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// A literal "Mandant" is used here instead of the item's MandantFieldID. Both must
			// match the same field name.
			parameters.AddClauseParameter( "Mandant", mandant );
			return DruckbelegeKorrespondenzSet.Fetch( adapter, parameters );
		}

		/// <summary>
		/// Returns a collection of 'DruckbelegeKorrespondenz' instances. The elements to return
		/// matching a predicate in the form similar to 'ABC = X AND DEF = Y'.
		/// </summary>
		/// <param name="adapter">The adapter that is used to fetch the elements of this set and their child sets.</param>
		/// <param name="parameters"></param>
		public static DruckbelegeKorrespondenzSet Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Returns every item that matches parameters; an empty parameter list puts no
			// restriction on the query.
			return adapter.Fetch<DruckbelegeKorrespondenzSet>( parameters );
		}

		#endregion

		#region Public Methods

		/// <summary>
		/// Returns the item with the specified key.
		/// </summary>
		/// <param name="mandant">Value of 'Mandant'.</param>
		/// <param name="typ">Value of 'Typ'.</param>
		/// <param name="druckbeleg">Value of 'Druckbeleg'.</param>
		/// <returns></returns>
		public DruckbelegeKorrespondenzItem FindItem( short mandant, short typ, short druckbeleg )
		{
			// Searches the items already loaded into this set, not the store. If no item matches,
			// the result comes from FindFirst.
			var predicates = new PredicatePropertyCollection();
			predicates.AddEquals( "Mandant", mandant );
			predicates.AddEquals( "Typ", typ );
			predicates.AddEquals( "Druckbeleg", druckbeleg );
			return this.FindFirst( predicates );
		}

		#endregion
	}
} // Renlarex.OfficeLine.Data.Entities
