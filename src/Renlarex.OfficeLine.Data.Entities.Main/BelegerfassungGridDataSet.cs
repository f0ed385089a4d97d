using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
#pragma warning disable 1591

/// <summary>
    /// <para>Represents a strongly typed collection of strongly typed entity items for the database table Belegerfassung_GridData.</para>
	/// </summary>
	[Serializable]
	public class BelegerfassungGridDataSet : EntitySet<BelegerfassungGridDataItem>
	{
		/// <summary>
		/// This constructor creates a new instance of this table, resulting in an empty collection.
		/// </summary>
        public BelegerfassungGridDataSet() 
        {}

		/// <summary>
		/// Gets the System.Type of this set.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// Returns the item type, which the adapter uses to fill this set.
				return typeof(BelegerfassungGridDataItem);
			}
		}
		
		/// <summary>
		/// Populates this set with all of the data entities of type BelegerfassungGridDataItem from the database table Belegerfassung_GridData.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <returns>A new instance of this class with the requested entities.</returns>
		public static BelegerfassungGridDataSet Fetch(IEntityAdapter adapter)
		{
			// Defaults to reading only committed data.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Populates this set with all of the data entities of type BelegerfassungGridDataItem from the database table Belegerfassung_GridData.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="uncommittedSnapshot">Indicates whether the current transaction can read a version of the read data that is not committed yet (use this 
		///     flag current for transaction isolation levels).</param>
		/// <returns>A new instance of this class with the requested entities.</returns>
		public static BelegerfassungGridDataSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
    		QueryParameterList queryParameters = new QueryParameterList();
		    // No clause parameter is added, so the whole table is loaded; there is no Mandant to
		    // filter on.
		    queryParameters.UncommittedSnapshot = uncommittedSnapshot;

			return Fetch(adapter, queryParameters);
		}

		/// <summary>
		/// Populates this set with all of the data entities of type BelegerfassungGridDataItem from the database table Belegerfassung_GridData.
		/// </summary>
		/// <param name="adapter">Adapter that should be used to fetch the underlying object.</param>
		/// <param name="parameters">Additional query parameters and needed options to fetch the underlying object.</param>
		/// <returns>A new instance of this class with the requested entities.</returns>
		public static BelegerfassungGridDataSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// An empty result gives an empty set.
			return adapter.Fetch<BelegerfassungGridDataSet>(parameters);
		}

		/// <summary>
		/// Searches this set for a BelegerfassungGridDataItem instance that has the icon 
		/// values specified by the input arguments.
		/// </summary>
		/// <param name="erfassungstyp">Input argument for the entity field Erfassungstyp.</param>
		/// <param name="gridField">Input argument for the entity field GridField.</param>
		/// <param name="belegkennzeichen">Input argument for the entity field Belegkennzeichen.</param>
		/// <returns>The first instance of BelegerfassungGridDataItem entity which contains all the input primary key parameters, otherwise null.</returns>
		public BelegerfassungGridDataItem FindItem(short erfassungstyp, string gridField, string belegkennzeichen)
		{
		    PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
		    predicateProperties.AddEquals(BelegerfassungGridDataItem.ErfassungstypFieldID, erfassungstyp);
		    // The strings are compared with the equality rules of PredicatePropertyCollection, so
		    // a difference in case or spacing may give no match.
		    predicateProperties.AddEquals(BelegerfassungGridDataItem.GridFieldFieldID, gridField);
		    predicateProperties.AddEquals(BelegerfassungGridDataItem.BelegkennzeichenFieldID, belegkennzeichen);

		    // Returns null when nothing matches.
		    return this.FindFirst(predicateProperties);
		}
	}

#pragma warning restore 1591
}
