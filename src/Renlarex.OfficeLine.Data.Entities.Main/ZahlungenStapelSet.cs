using System;
using System.Linq;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of ZahlungenStapelItem objects
	/// </summary>
	[Serializable]
	public class ZahlungenStapelSet : EntitySet<ZahlungenStapelItem>
	{
		#region Constructor

		/// <summary>
		/// Initializes a new instance of ZahlungenStapelSet
		/// </summary>
		public ZahlungenStapelSet() : base()
		{
    	}

		#endregion


		#region Overridden Properties

		/// <summary>
		/// The base set relies on this type to know which item class its rows are materialised
		/// into; it must match the generic argument.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ZahlungenStapelItem);
			}
		}

		#endregion


		#region Public Static Methods

		/// <summary>
		/// Fetches all ZahlungenStapelItem objects from the database. The objects 
		/// are retrieved within a database transaction.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <returns>Fully populated instance of this type</returns>
		public static ZahlungenStapelSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Defaults to a normal committed read; pass true through the overload below to read
			// past uncommitted rows.
			return Fetch(adapter, mandant, false);
		}
		
		
		/// <summary>
		/// Fetches all ZahlungenStapelItem objects from the database and allows to specify
		/// to to enable uncommitted snapshot for the transaction. The objects are 
		/// retrieved within a database transaction.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="uncommittedSnapshot">true to enable uncommitted snapshot for the transaction, otherwise false</param>
		/// <returns>Fully populated instance of this type</returns>
		public static ZahlungenStapelSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// Set before the adapter call; the flag travels with the parameter list and affects
			// only this fetch.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the company is filtered, so every batch of that company is loaded, none of any
			// other.
			parameters.AddClauseParameter(ZahlungenStapelItem.MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches a ZahlungenStapelSet object from the database based on the predicate 
		/// provided.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="parameters">The QueryParameterList object that contains all the parameters to be used while fetching the rows for this set</param>
		/// <returns>Fully populated instance of this type</returns>	 
		public static ZahlungenStapelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All overloads end here, so a caller may build its own parameter list with further
			// clause parameters.
			return adapter.Fetch<ZahlungenStapelSet>(parameters);
		}
		
		#endregion


		#region Set Lookup Methods

		/// <summary>
		/// Finds a ZahlungenStapelItem object in this set based on
		/// based on matching primary key values
		/// </summary>		
		/// <param name="stapel">Value for the 'stapel' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <returns>The ZahlungenStapelItem object if found; otherwise null</returns>
		public ZahlungenStapelItem FindItem(Int32 stapel, Int16 mandant)
		{
			// Both key parts must match; the batch number alone is not unique across companies.
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(ZahlungenStapelItem.StapelFieldID, stapel);
			predicate.AddEquals(ZahlungenStapelItem.MandantFieldID, mandant);
			// Searches only rows already loaded in this set and never queries the database; an
			// unloaded or other-company row yields null.
			return base.FindFirst(predicate);
		}

		#endregion
	}
}
