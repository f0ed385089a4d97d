using System;
using System.Xml.Serialization;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	/// <summary>
	/// Represents a Data Set of Entity USysClassIndex.
	/// </summary>
	[Serializable()]
	public class USysClassIndexSet : EntitySet<USysClassIndexItem>
	{
		/// <summary>
		/// Initializes a new instance of the class.
		/// </summary>
		public USysClassIndexSet()
		{
		}

		/// <summary>
		/// Gets the EntityType of the EntitySet.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// Reports the item type, not the set type, so the adapter maps each row of the set
				// to a USysClassIndexItem.
				return typeof(USysClassIndexItem);
			}
		}

		#region Fetch methods

		/// <summary>
		/// Fetches all entity items.
		/// </summary>
		/// <param name="adapter">The entity adapter instance.</param>
		public static USysClassIndexSet Fetch(IEntityAdapter adapter)
		{
			// Fetches every row with no filter, reading committed data.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetches all entity items.
		/// </summary>
		/// <param name="adapter">The entity adapter instance.</param>
		/// <param name="uncommittedSnapshot">Indicates whether the fetch is generated against the actual database (false) or whether it is generated against an uncommitted snapshot (true). Default is actually false. For more detailed information refer to <see cref="Renlarex.OfficeLine.Data.IEntityAdapter.UncommittedSnapshot"/>.</param>
		public static USysClassIndexSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// The only parameter set is the snapshot flag, so the query carries no filter and
			// returns all rows.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an entity data set according to the specified query parameters.
		/// </summary>
		/// <param name="adapter">The entity adapter instance.</param>
		/// <param name="parameters">The filter parameters to resctrict the kind of data fetched.</param>
		public static USysClassIndexSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysClassIndexSet>(parameters);
		}

		#endregion

		#region Find methods

		/// <summary>
		/// Finds and returns the item with the specified key (or null).
		/// </summary>
		/// <param name="classValue">The value for field 'ClassValue'.</param>
		/// <param name="index">The value for field 'Index'.</param>
		public USysClassIndexItem FindItem(string classValue, int index)
		{
			// The search runs over the items already loaded in this set and does not query the
			// database.
			PredicatePropertyCollection parameterCollection = new PredicatePropertyCollection();
			// "Class" and "Index" are written out literally here; they must stay equal to
			// ClassValueFieldID and IndexFieldID on the item, or FindItem will never find a match.
			parameterCollection.AddEquals("Class", classValue);
			parameterCollection.AddEquals("Index", index);
			// Returns null when nothing matches; if the set somehow held duplicate keys, only the
			// first match would be returned.
			return base.FindFirst(parameterCollection);
		}
		#endregion
	}
}
