using System;
using System.Linq;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of ZessionareItem objects
	/// </summary>
	[Serializable]
	public class ZessionareSet : EntitySet<ZessionareItem>
	{
		#region Constructor

		/// <summary>
		/// Initializes a new instance of ZessionareSet
		/// </summary>
		public ZessionareSet() : base()
		{
    	}

		#endregion


		#region Overridden Properties

		/// <summary>
		/// Must name the item type this set holds.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ZessionareItem);
			}
		}

		#endregion


		#region Public Static Methods

		/// <summary>
		/// Fetches all ZessionareItem objects from the database. The objects 
		/// are retrieved within a database transaction.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <returns>Fully populated instance of this type</returns>
		public static ZessionareSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Defaults to a committed read.
			return Fetch(adapter, mandant, false);
		}
		
		
		/// <summary>
		/// Fetches all ZessionareItem objects from the database and allows to specify
		/// to to enable uncommitted snapshot for the transaction. The objects are 
		/// retrieved within a database transaction.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="uncommittedSnapshot">true to enable uncommitted snapshot for the transaction, otherwise false</param>
		/// <returns>Fully populated instance of this type</returns>
		public static ZessionareSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Loads every assignee of the given company only.
			parameters.AddClauseParameter(ZessionareItem.MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches a ZessionareSet object from the database based on the predicate 
		/// provided.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="parameters">The QueryParameterList object that contains all the parameters to be used while fetching the rows for this set</param>
		/// <returns>Fully populated instance of this type</returns>	 
		public static ZessionareSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Common path for all set fetches.
			return adapter.Fetch<ZessionareSet>(parameters);
		}
		
		#endregion


		#region Set Lookup Methods

		/// <summary>
		/// Finds a ZessionareItem object in this set based on
		/// based on matching primary key values
		/// </summary>		
		/// <param name="zessionarID">Value for the 'zessionarID' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <returns>The ZessionareItem object if found; otherwise null</returns>
		public ZessionareItem FindItem(Int32 zessionarID, Int16 mandant)
		{
			// Matches both key parts against rows already loaded.
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(ZessionareItem.ZessionarIDFieldID, zessionarID);
			predicate.AddEquals(ZessionareItem.MandantFieldID, mandant);
			// No database access; returns null if absent.
			return base.FindFirst(predicate);
		}

		#endregion
	}
}
