using System;
using System.Linq;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of ZubehoergruppenItem objects
	/// </summary>
	[Serializable]
	public class ZubehoergruppenSet : EntitySet<ZubehoergruppenItem>
	{
		#region Constructor

		/// <summary>
		/// Initializes a new instance of ZubehoergruppenSet
		/// </summary>
		public ZubehoergruppenSet() : base()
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
				return typeof(ZubehoergruppenItem);
			}
		}

		#endregion


		#region Public Static Methods

		/// <summary>
		/// Fetches all ZubehoergruppenItem objects from the database. The objects 
		/// are retrieved within a database transaction.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <returns>Fully populated instance of this type</returns>
		public static ZubehoergruppenSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Defaults to a committed read.
			return Fetch(adapter, mandant, false);
		}
		
		
		/// <summary>
		/// Fetches all ZubehoergruppenItem objects from the database and allows to specify
		/// to to enable uncommitted snapshot for the transaction. The objects are 
		/// retrieved within a database transaction.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="uncommittedSnapshot">true to enable uncommitted snapshot for the transaction, otherwise false</param>
		/// <returns>Fully populated instance of this type</returns>
		public static ZubehoergruppenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Loads every accessory group of the given company only.
			parameters.AddClauseParameter(ZubehoergruppenItem.MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}
		
		
		/// <summary>
		/// Fetches a ZubehoergruppenSet object from the database based on the predicate 
		/// provided.
		/// </summary>
		/// <param name="adapter">The entity adapter to use while accessing the database</param>
		/// <param name="parameters">The QueryParameterList object that contains all the parameters to be used while fetching the rows for this set</param>
		/// <returns>Fully populated instance of this type</returns>	 
		public static ZubehoergruppenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Common path for all set fetches.
			return adapter.Fetch<ZubehoergruppenSet>(parameters);
		}
		
		#endregion


		#region Set Lookup Methods

		/// <summary>
		/// Finds a ZubehoergruppenItem object in this set based on
		/// based on matching primary key values
		/// </summary>		
		/// <param name="zubehoergruppe">Value for the 'zubehoergruppe' field</param>
		/// <param name="mandant">Value for the 'mandant' field</param>
		/// <returns>The ZubehoergruppenItem object if found; otherwise null</returns>
		public ZubehoergruppenItem FindItem(String zubehoergruppe, Int16 mandant)
		{
			// Matches both key parts against rows already loaded.
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(ZubehoergruppenItem.ZubehoergruppeFieldID, zubehoergruppe);
			predicate.AddEquals(ZubehoergruppenItem.MandantFieldID, mandant);
			// No database access; returns null if absent.
			return base.FindFirst(predicate);
		}

		#endregion
	}
}
