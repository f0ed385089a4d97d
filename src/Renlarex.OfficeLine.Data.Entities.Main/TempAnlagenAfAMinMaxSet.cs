using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region TempAnlagenAfAMinMaxSet
	/// <summary>
	/// Represents a set of <see cref="TempAnlagenAfAMinMaxItem"/>.
	/// </summary>
	[Serializable()]
	public class TempAnlagenAfAMinMaxSet : EntitySet<TempAnlagenAfAMinMaxItem>
	{
		
		#region Constructors
		/// <summary>
		/// Initializes a new instance of TempAnlagenAfAMinMaxSet.
		/// </summary>
		public TempAnlagenAfAMinMaxSet() : base()
		{
		}
		#endregion
		
		#region Properties
		
		/// <summary>
		/// Gets the data type the current collection instance represents.
		/// </summary>
		/// <returns>The entity type.</returns>
		public override Type EntityType
		{
			get { return typeof (TempAnlagenAfAMinMaxItem); }
		}
		#endregion
		
		#region Static methods
		/// <summary>
		/// Creates a collection of <see cref="TempAnlagenAfAMinMaxItem"/> objects that can be used to access the records
		/// of the 'TempAnlagenAfAMinMax' table that correspond to the specified arguments.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <returns>The collection of records corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="EntitySetException">If the collection could not be filled.</exception>
		public static TempAnlagenAfAMinMaxSet Fetch(IEntityAdapter adapter)
		{
			// Loads every row of the table, with no filter, reading committed data only.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Creates a collection of <see cref="TempAnlagenAfAMinMaxItem"/> objects that can be used to access the records
		/// of the 'TempAnlagenAfAMinMax' table that correspond to the specified arguments.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="uncommittedSnapshot">'true' for read access to uncommitted records only (dirty-read), 'false' otherwise.</param>
		/// <returns>The collection of records corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="EntitySetException">If the collection could not be filled.</exception>
		public static TempAnlagenAfAMinMaxSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters;
			parameters = new QueryParameterList();
			// No clause parameters are added, so the whole table is read; with the flag set,
			// uncommitted rows are included.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates a collection of <see cref="TempAnlagenAfAMinMaxItem"/> objects that can be used to access the records
		/// of the 'TempAnlagenAfAMinMax' table that correspond to the specified arguments.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="parameters">Defines query parameters.</param>
		/// <returns>The collection of records corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="ArgumentException">If parameters is 'null'.</exception>
		/// <exception cref="EntitySetException">If the collection could not be filled.</exception>
		public static TempAnlagenAfAMinMaxSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Any failure to fill the set surfaces from the adapter as EntitySetException.
			return adapter.Fetch<TempAnlagenAfAMinMaxSet>(parameters);
		}
		#endregion 
		
		#region FindItem method
		/// <summary>
		/// Finds the first entity that matches the specified properties and values.
		/// </summary>
		/// <param name="connID">The ConnID value used to identify the first appropriate item.</param>
		/// <param name="anlage">The Anlage value used to identify the first appropriate item.</param>
		/// <returns>The entity that matches the specified properties and values or 'null' if no matching entity could be found.</returns>
		public TempAnlagenAfAMinMaxItem FindItem(Int32 connID, String anlage)
		{
			// Searches only rows already loaded into this set; both criteria must be equal for a
			// match.
			PredicatePropertyCollection criteria;
			criteria = new PredicatePropertyCollection();
			criteria.AddEquals(TempAnlagenAfAMinMaxItem.ConnIDFieldID, connID);
			criteria.AddEquals(TempAnlagenAfAMinMaxItem.AnlageFieldID, anlage);
			// Returns the first match in set order, or null if none; duplicate keys in the set
			// return only the earliest.
			return this.FindFirst(criteria);
		}
		#endregion
		
	}
	#endregion
}
