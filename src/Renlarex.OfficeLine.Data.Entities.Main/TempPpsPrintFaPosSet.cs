using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

#region Using

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a set of 'TempPpsPrintFaPos' items.
	/// </summary>
	[System.Serializable()]
	public  class TempPpsPrintFaPosSet : EntitySet<TempPpsPrintFaPosItem>
	{

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFaPosSet"/> class.
		/// </summary>
		public TempPpsPrintFaPosSet()
		{}

		/// <summary>
		/// Reports the item type, not the set type, so the adapter knows which rows fill this set.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(TempPpsPrintFaPosItem); }
		}

		#region Entity Collection CRUD Operations

		/// <summary>
		/// Performs a 'Select' SQL statement on the 'TempPpsPrintFaPos' entity. Returns a <see cref="TempPpsPrintFaPosSet"/> instance.
		/// </summary>
		public static TempPpsPrintFaPosSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Loads every row of the company across all connections, not just one session's.
			return TempPpsPrintFaPosSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Performs a 'Select' SQL statement on the 'TempPpsPrintFaPos' entity. Returns a <see cref="TempPpsPrintFaPosSet"/> instance.
		/// </summary>
		public static TempPpsPrintFaPosSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the literal "Mandant" rather than TempPpsPrintFaPosItem.MandantFieldID; both
			// must name the same column.
			parameters.AddClauseParameter("Mandant", mandant);

			return TempPpsPrintFaPosSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Performs a 'Select' SQL statement on the 'TempPpsPrintFaPos' entity. Returns a <see cref="TempPpsPrintFaPosSet"/> instance.
		/// </summary>
		public static TempPpsPrintFaPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFaPosSet>(parameters);
		}

		#endregion

		#region Entity Collection Operations
		
		/// <summary>
		/// Searches only the rows already loaded into this set and does not query storage; the cast
		/// yields null when nothing matches.
		/// </summary>
		public TempPpsPrintFaPosItem FindItem(System.Int16 mandant, System.Int32 connID, System.Int32 belPosID)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(TempPpsPrintFaPosItem.MandantFieldID, mandant);
			predicates.AddEquals(TempPpsPrintFaPosItem.ConnIDFieldID, connID);
			predicates.AddEquals(TempPpsPrintFaPosItem.BelPosIDFieldID, belPosID);

			return this.FindFirst(predicates);
		}
		
		#endregion
		
	}
}
