using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region TempAkzNebensatzSet
	/// <summary>
	/// Represents a set of <see cref="TempAkzNebensatzItem"/>.
	/// </summary>
	[Serializable()]
	public class TempAkzNebensatzSet : EntitySet<TempAkzNebensatzItem>
	{
		
		#region Constructors
		/// <summary>
		/// Initializes a new instance of TempAkzNebensatzSet.
		/// </summary>
		public TempAkzNebensatzSet() : base()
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
			// The set reports the item type, not its own, so the adapter knows which record type
			// to build for each row.
			get { return typeof (TempAkzNebensatzItem); }
		}
		#endregion
		
		#region Static methods
		/// <summary>
		/// Creates a collection of <see cref="TempAkzNebensatzItem"/> objects that can be used to access the records
		/// of the 'TempAkzNebensatz' table that correspond to the specified arguments.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="mandant">Identifies records by Mandant.</param>
		/// <returns>The collection of records corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="EntitySetException">If the collection could not be filled.</exception>
		public static TempAkzNebensatzSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Without an explicit flag the fetch reads committed rows only.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Creates a collection of <see cref="TempAkzNebensatzItem"/> objects that can be used to access the records
		/// of the 'TempAkzNebensatz' table that correspond to the specified arguments.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="mandant">Identifies records by Mandant.</param>
		/// <param name="uncommittedSnapshot">'true' for read access to uncommitted records only (dirty-read), 'false' otherwise.</param>
		/// <returns>The collection of records corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="EntitySetException">If the collection could not be filled.</exception>
		public static TempAkzNebensatzSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters;
			parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on the Mandant column alone; the result may be empty but the set itself is
			// still returned.
			parameters.AddClauseParameter(TempAkzNebensatzItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Creates a collection of <see cref="TempAkzNebensatzItem"/> objects that can be used to access the records
		/// of the 'TempAkzNebensatz' table that correspond to the specified arguments.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="parameters">Defines query parameters.</param>
		/// <returns>The collection of records corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="ArgumentException">If parameters is 'null'.</exception>
		/// <exception cref="EntitySetException">If the collection could not be filled.</exception>
		public static TempAkzNebensatzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Failures to fill the set surface as EntitySetException from the adapter.
			return adapter.Fetch<TempAkzNebensatzSet>(parameters);
		}
		#endregion 
		
		#region FindItem method
		/// <summary>
		/// Finds the first entity that matches the specified properties and values.
		/// </summary>
		/// <param name="iD">The ID value used to identify the first appropriate item.</param>
		/// <returns>The entity that matches the specified properties and values or 'null' if no matching entity could be found.</returns>
		public TempAkzNebensatzItem FindItem(Int32 iD)
		{
			// FindItem searches only the rows already loaded in this set, with no query to
			// storage; it returns the first match or null.
			return this.FindFirst(TempAkzNebensatzItem.IDFieldID, iD);
		}
		#endregion
		
	}
	#endregion
}
