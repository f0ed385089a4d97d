using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region TempAnlagenAfASet
	/// <summary>
	/// Represents a set of <see cref="TempAnlagenAfAItem"/>.
	/// </summary>
	[Serializable()]
	public class TempAnlagenAfASet : EntitySet<TempAnlagenAfAItem>
	{
		
		#region Constructors
		/// <summary>
		/// Initializes a new instance of TempAnlagenAfASet.
		/// </summary>
		public TempAnlagenAfASet() : base()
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
			// Tells the adapter to build TempAnlagenAfAItem records for this collection.
			get { return typeof (TempAnlagenAfAItem); }
		}
		#endregion
		
		#region Static methods
		/// <summary>
		/// Creates a collection of <see cref="TempAnlagenAfAItem"/> objects that can be used to access the records
		/// of the 'TempAnlagenAfA' table that correspond to the specified arguments.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <returns>The collection of records corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="EntitySetException">If the collection could not be filled.</exception>
		public static TempAnlagenAfASet Fetch(IEntityAdapter adapter)
		{
			// Reads the entire table with no filter, committed rows only.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Creates a collection of <see cref="TempAnlagenAfAItem"/> objects that can be used to access the records
		/// of the 'TempAnlagenAfA' table that correspond to the specified arguments.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="uncommittedSnapshot">'true' for read access to uncommitted records only (dirty-read), 'false' otherwise.</param>
		/// <returns>The collection of records corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="EntitySetException">If the collection could not be filled.</exception>
		public static TempAnlagenAfASet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters;
			parameters = new QueryParameterList();
			// No clause is added, so every row is returned; true also reads rows not yet
			// committed.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates a collection of <see cref="TempAnlagenAfAItem"/> objects that can be used to access the records
		/// of the 'TempAnlagenAfA' table that correspond to the specified arguments.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="parameters">Defines query parameters.</param>
		/// <returns>The collection of records corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="ArgumentException">If parameters is 'null'.</exception>
		/// <exception cref="EntitySetException">If the collection could not be filled.</exception>
		public static TempAnlagenAfASet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter throws EntitySetException if it cannot fill the set.
			return adapter.Fetch<TempAnlagenAfASet>(parameters);
		}
		#endregion 
		
		#region FindItem method
		/// <summary>
		/// Finds the first entity that matches the specified properties and values.
		/// </summary>
		/// <param name="connID">The ConnID value used to identify the first appropriate item.</param>
		/// <param name="sammelKto">The SammelKto value used to identify the first appropriate item.</param>
		/// <param name="anlage">The Anlage value used to identify the first appropriate item.</param>
		/// <param name="bewegungsart">The Bewegungsart value used to identify the first appropriate item.</param>
		/// <param name="kostenstelle">The Kostenstelle value used to identify the first appropriate item.</param>
		/// <param name="kostentraeger">The Kostentraeger value used to identify the first appropriate item.</param>
		/// <param name="iD">The ID value used to identify the first appropriate item.</param>
		/// <returns>The entity that matches the specified properties and values or 'null' if no matching entity could be found.</returns>
		public TempAnlagenAfAItem FindItem(Int32 connID, String sammelKto, String anlage, Int16 bewegungsart, String kostenstelle, String kostentraeger, Int32 iD)
		{
			// Matches in memory on all seven key parts, ID included; nothing is queried from
			// storage.
			PredicatePropertyCollection criteria;
			criteria = new PredicatePropertyCollection();
			criteria.AddEquals(TempAnlagenAfAItem.ConnIDFieldID, connID);
			// String parts compare for equality, so a null argument matches only a null field
			// value, not an empty string.
			criteria.AddEquals(TempAnlagenAfAItem.SammelKtoFieldID, sammelKto);
			criteria.AddEquals(TempAnlagenAfAItem.AnlageFieldID, anlage);
			criteria.AddEquals(TempAnlagenAfAItem.BewegungsartFieldID, bewegungsart);
			criteria.AddEquals(TempAnlagenAfAItem.KostenstelleFieldID, kostenstelle);
			criteria.AddEquals(TempAnlagenAfAItem.KostentraegerFieldID, kostentraeger);
			criteria.AddEquals(TempAnlagenAfAItem.IDFieldID, iD);
			// Returns the first loaded row that meets every criterion, or null when none does.
			return this.FindFirst(criteria);
		}
		#endregion
		
	}
	#endregion
}
