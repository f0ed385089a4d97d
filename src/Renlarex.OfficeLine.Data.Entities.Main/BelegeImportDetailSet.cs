using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
#pragma warning disable 1591

/// <summary>
    /// <para>Represents a strongly typed collection of strongly typed entity items for the database table Belege_ImportDetail.</para>
	/// </summary>
	[Serializable]
	public class BelegeImportDetailSet : EntitySet<BelegeImportDetailItem>
	{
		/// <summary>
		/// This constructor creates a new instance of this table, resulting in an empty collection.
		/// </summary>
        public BelegeImportDetailSet() 
        {}

		/// <summary>
		/// Gets the System.Type of this set.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// Returns the item type, which the adapter uses to fill this set.
				return typeof(BelegeImportDetailItem);
			}
		}
		
		/// <summary>
		/// Populates this set with the data entities of type BelegeImportDetailItem from the database 
		/// table Belege_ImportDetail for the input argument mandant.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="mandant">Input argument for entity field Mandant</param>
		/// <returns>A new instance of this class with the requested entities.</returns>
		public static BelegeImportDetailSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to reading only committed data.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Populates this set with the data entities of type BelegeImportDetailItem from the database 
		/// table Belege_ImportDetail for the input argument mandant.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="mandant">Input argument for entity field Mandant</param>
		/// <param name="uncommittedSnapshot">Indicates whether the current transaction can read a version of the read data that is not committed yet (use this 
		///     flag current for transaction isolation levels).</param>
		/// <returns>A new instance of this class with the requested entities.</returns>
		public static BelegeImportDetailSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
    		QueryParameterList queryParameters = new QueryParameterList();
		    queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on Mandant only, so every import detail record of the company is loaded.
			queryParameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Populates this set with the data entities of type BelegeImportDetailItem from the database 
		/// table Belege_ImportDetail for the input argument mandant.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="parameters">Additional query parameters and needed options to fetch the underlying object.</param>
		/// <returns>A new instance of this class with the requested entities.</returns>
		public static BelegeImportDetailSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// An empty result gives an empty set.
			return adapter.Fetch<BelegeImportDetailSet>(parameters);
		}

		/// <summary>
		/// Searches this set for a BelegeImportDetailItem instance that has the icon 
		/// values specified by the input arguments.
		/// </summary>
		/// <param name="itemID">Input argument for the entity field ItemID.</param>
		/// <param name="mandant">Input argument for the entity field Mandant.</param>
		/// <returns>The first instance of BelegeImportDetailItem entity which contains all the input primary key parameters, otherwise null.</returns>
		public BelegeImportDetailItem FindItem(int itemID, short mandant)
		{
		    PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
		    // Matches against records already loaded into this set, with no database call.
		    predicateProperties.AddEquals(BelegeImportDetailItem.ItemIDFieldID, itemID);
		    predicateProperties.AddEquals(BelegeImportDetailItem.MandantFieldID, mandant);

		    // Returns null when nothing matches.
		    return this.FindFirst(predicateProperties);
		}
	}

#pragma warning restore 1591
}
