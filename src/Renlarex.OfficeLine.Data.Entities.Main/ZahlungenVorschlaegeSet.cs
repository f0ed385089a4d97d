using System;
using System.Linq;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of ZahlungenVorschlaegeItem objects
	/// </summary>
	[Serializable]
	public class ZahlungenVorschlaegeSet : EntitySet<ZahlungenVorschlaegeItem>
	{
		#region Constructor

		/// <summary>
		/// Initializes a new instance of ZahlungenVorschlaegeSet
		/// </summary>
		public ZahlungenVorschlaegeSet() : base()
		{
    	}

		#endregion


		#region Overridden Properties

		/// <summary>
		/// Must name the item type the base set creates for each row.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ZahlungenVorschlaegeItem);
			}
		}

		#endregion


		#region Public Static Methods

		/// <summary>
		/// Fetches all ZahlungenVorschlaegeItem objects from the database. The objects 
		/// are retrieved within a database transaction.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <returns>Fully populated instance of this type</returns>
		public static ZahlungenVorschlaegeSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Defaults to a committed read.
			return Fetch(adapter, mandant, false);
		}
		
		
		/// <summary>
		/// Fetches all ZahlungenVorschlaegeItem objects from the database and allows to specify
		/// to to enable uncommitted snapshot for the transaction. The objects are 
		/// retrieved within a database transaction.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="uncommittedSnapshot">true to enable uncommitted snapshot for the transaction, otherwise false</param>
		/// <returns>Fully populated instance of this type</returns>
		public static ZahlungenVorschlaegeSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Loads every proposal of one company; there is no further filter.
			parameters.AddClauseParameter(ZahlungenVorschlaegeItem.MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches a ZahlungenVorschlaegeSet object from the database based on the predicate 
		/// provided.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="parameters">The QueryParameterList object that contains all the parameters to be used while fetching the rows for this set</param>
		/// <returns>Fully populated instance of this type</returns>	 
		public static ZahlungenVorschlaegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The shared path for all set fetches; extra clause parameters may be added by the
			// caller.
			return adapter.Fetch<ZahlungenVorschlaegeSet>(parameters);
		}
		
		#endregion


		#region Set Lookup Methods

		/// <summary>
		/// Finds a ZahlungenVorschlaegeItem object in this set based on
		/// based on matching primary key values
		/// </summary>		
		/// <param name="vorschlag">Value for the 'vorschlag' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <returns>The ZahlungenVorschlaegeItem object if found; otherwise null</returns>
		public ZahlungenVorschlaegeItem FindItem(Int32 vorschlag, Int16 mandant)
		{
			// Matches the full two-part key against rows already loaded.
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(ZahlungenVorschlaegeItem.VorschlagFieldID, vorschlag);
			predicate.AddEquals(ZahlungenVorschlaegeItem.MandantFieldID, mandant);
			// No database access; returns null when the row is not in this set.
			return base.FindFirst(predicate);
		}

		#endregion
	}
}
