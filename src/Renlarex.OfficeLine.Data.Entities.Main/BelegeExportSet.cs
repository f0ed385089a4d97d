using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
#pragma warning disable 1591

/// <summary>
    /// <para>Represents a strongly typed collection of strongly typed entity items for the database table Belege_Export.</para>
	/// </summary>
	[Serializable]
	public class BelegeExportSet : EntitySet<BelegeExportItem>
	{
		/// <summary>
		/// This constructor creates a new instance of this table, resulting in an empty collection.
		/// </summary>
        public BelegeExportSet() 
        {}

		/// <summary>
		/// Gets the System.Type of this set.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// Returns the item type rather than the set type, so the adapter knows which
				// record type fills this set.
				return typeof(BelegeExportItem);
			}
		}
		
		/// <summary>
		/// Populates this set with the data entities of type BelegeExportItem from the database 
		/// table Belege_Export for the input argument mandant.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="mandant">Input argument for entity field Mandant</param>
		/// <returns>A new instance of this class with the requested entities.</returns>
		public static BelegeExportSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Defaults to reading only committed data.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Populates this set with the data entities of type BelegeExportItem from the database 
		/// table Belege_Export for the input argument mandant.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="mandant">Input argument for entity field Mandant</param>
		/// <param name="uncommittedSnapshot">Indicates whether the current transaction can read a version of the read data that is not committed yet (use this 
		///     flag current for transaction isolation levels).</param>
		/// <returns>A new instance of this class with the requested entities.</returns>
		public static BelegeExportSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
    		QueryParameterList queryParameters = new QueryParameterList();
		    queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters on Mandant only, so the set holds every export record of that company.
			queryParameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Populates this set with the data entities of type BelegeExportItem from the database 
		/// table Belege_Export for the input argument mandant.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="parameters">Additional query parameters and needed options to fetch the underlying object.</param>
		/// <returns>A new instance of this class with the requested entities.</returns>
		public static BelegeExportSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// An empty result gives an empty set rather than an error, unlike the single-item
			// Fetch.
			return adapter.Fetch<BelegeExportSet>(parameters);
		}

		/// <summary>
		/// Searches this set for a BelegeExportItem instance that has the icon 
		/// values specified by the input arguments.
		/// </summary>
		/// <param name="mandant">Input argument for the entity field Mandant.</param>
		/// <param name="belID">Input argument for the entity field BelID.</param>
		/// <param name="exportTan">Input argument for the entity field ExportTan.</param>
		/// <returns>The first instance of BelegeExportItem entity which contains all the input primary key parameters, otherwise null.</returns>
		public BelegeExportItem FindItem(short mandant, int belID, int exportTan)
		{
		    PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
		    // Searches only the records already in this set and makes no database call.
		    predicateProperties.AddEquals(BelegeExportItem.MandantFieldID, mandant);
		    predicateProperties.AddEquals(BelegeExportItem.BelIDFieldID, belID);
		    predicateProperties.AddEquals(BelegeExportItem.ExportTanFieldID, exportTan);

		    // Returns null when nothing matches, so callers must check before use.
		    return this.FindFirst(predicateProperties);
		}
	}

#pragma warning restore 1591
}
