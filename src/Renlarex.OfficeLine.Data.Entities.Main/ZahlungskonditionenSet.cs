using System;
using System.Linq;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of ZahlungskonditionenItem objects
	/// </summary>
	[Serializable]
	public class ZahlungskonditionenSet : EntitySet<ZahlungskonditionenItem>
	{
		#region Constructor

		/// <summary>
		/// Initializes a new instance of ZahlungskonditionenSet
		/// </summary>
		public ZahlungskonditionenSet() : base()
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
				return typeof(ZahlungskonditionenItem);
			}
		}

		#endregion


		#region Public Static Methods

		/// <summary>
		/// Fetches all ZahlungskonditionenItem objects from the database. The objects 
		/// are retrieved within a database transaction.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <returns>Fully populated instance of this type</returns>
		public static ZahlungskonditionenSet Fetch(IEntityAdapter adapter)
		{
			// Defaults to a committed read.
			return Fetch(adapter, false);
		}
		
		
		/// <summary>
		/// Fetches all ZahlungskonditionenItem objects from the database and allows to specify
		/// to to enable uncommitted snapshot for the transaction. The objects are 
		/// retrieved within a database transaction.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="uncommittedSnapshot">true to enable uncommitted snapshot for the transaction, otherwise false</param>
		/// <returns>Fully populated instance of this type</returns>
		public static ZahlungskonditionenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// No clause parameter is added, so every payment term row is loaded, with no company
			// filter.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches a ZahlungskonditionenSet object from the database based on the predicate 
		/// provided.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="parameters">The QueryParameterList object that contains all the parameters to be used while fetching the rows for this set</param>
		/// <returns>Fully populated instance of this type</returns>	 
		public static ZahlungskonditionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Common path for all set fetches.
			return adapter.Fetch<ZahlungskonditionenSet>(parameters);
		}
		
		#endregion


		#region Set Lookup Methods

		/// <summary>
		/// Finds a ZahlungskonditionenItem object in this set based on
		/// based on matching primary key values
		/// </summary>		
		/// <param name="zahlungskond">Value for the 'zahlungskond' field</param>
		/// <returns>The ZahlungskonditionenItem object if found; otherwise null</returns>
		public ZahlungskonditionenItem FindItem(String zahlungskond)
		{
			// Uses the literal field name rather than ZahlungskonditionenItem.ZahlungskondFieldID;
			// both must stay equal. Searches loaded rows only and returns null when absent.
			return base.FindFirst("Zahlungskond", zahlungskond);
		}

		#endregion
	}
}
