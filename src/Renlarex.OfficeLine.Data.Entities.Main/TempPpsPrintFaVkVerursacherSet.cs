using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

#region Using

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a set of 'TempPpsPrintFaVkVerursacher' items.
	/// </summary>
	[System.Serializable()]
	public  class TempPpsPrintFaVkVerursacherSet : EntitySet<TempPpsPrintFaVkVerursacherItem>
	{

		/// <summary>
		/// Initializes a new instance of the <see cref="TempPpsPrintFaVkVerursacherSet"/> class.
		/// </summary>
		public TempPpsPrintFaVkVerursacherSet()
		{}

		/// <summary>
		/// Reports the item type, not the set type, so the adapter knows which rows fill this set.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(TempPpsPrintFaVkVerursacherItem); }
		}

		#region Entity Collection CRUD Operations

		/// <summary>
		/// Performs a 'Select' SQL statement on the 'TempPpsPrintFaVkVerursacher' entity. Returns a <see cref="TempPpsPrintFaVkVerursacherSet"/> instance.
		/// </summary>
		public static TempPpsPrintFaVkVerursacherSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			// Loads every row of the company across all connections, so callers wanting one
			// session must filter by ConnID themselves.
			return TempPpsPrintFaVkVerursacherSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Performs a 'Select' SQL statement on the 'TempPpsPrintFaVkVerursacher' entity. Returns a <see cref="TempPpsPrintFaVkVerursacherSet"/> instance.
		/// </summary>
		public static TempPpsPrintFaVkVerursacherSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the literal "Mandant" rather than
			// TempPpsPrintFaVkVerursacherItem.MandantFieldID; both must name the same column.
			parameters.AddClauseParameter("Mandant", mandant);

			return TempPpsPrintFaVkVerursacherSet.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Performs a 'Select' SQL statement on the 'TempPpsPrintFaVkVerursacher' entity. Returns a <see cref="TempPpsPrintFaVkVerursacherSet"/> instance.
		/// </summary>
		public static TempPpsPrintFaVkVerursacherSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsPrintFaVkVerursacherSet>(parameters);
		}

		#endregion

		#region Entity Collection Operations
		
		/// <summary>
		/// Searches only rows already in this set without querying storage; the cast yields null
		/// when no row matches all three key parts.
		/// </summary>
		public TempPpsPrintFaVkVerursacherItem FindItem(System.Int16 mandant, System.Int32 connID, System.Int32 belPosId)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(TempPpsPrintFaVkVerursacherItem.MandantFieldID, mandant);
			predicates.AddEquals(TempPpsPrintFaVkVerursacherItem.ConnIDFieldID, connID);
			predicates.AddEquals(TempPpsPrintFaVkVerursacherItem.BelPosIdFieldID, belPosId);

			return this.FindFirst(predicates);
		}
		
		#endregion
		
	}
}
