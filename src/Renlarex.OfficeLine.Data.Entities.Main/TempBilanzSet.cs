/*
 * Loads and searches collections of TempBilanzItem through an IEntityAdapter, with the same chain
 * of Fetch overloads as the other sets and a four-part lookup in FindItem.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class TempBilanzSet : EntitySet<TempBilanzItem>
	{
		public TempBilanzSet()
		{
		}

		public override Type EntityType 
		{
			get
			{ 
				return typeof(TempBilanzItem); 
			}
		}

 
		public static TempBilanzSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter,false);
		}

		public static TempBilanzSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameter is added, so the adapter receives only the snapshot flag and the
			// fetch is not filtered by any field.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			return Fetch(adapter, parameters);
		}

		public static TempBilanzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			return (TempBilanzSet)adapter.Fetch<TempBilanzSet>(parameters);
		}

		/// <summary>
		/// Matches on ConnID, ID, colID and Bericht, using the names exactly as written here. Which
		/// item comes back when several match is decided by FindFirst.
		/// </summary>
		public TempBilanzItem FindItem(int connID, int iD, int colID, int bericht)
		{
			PredicatePropertyCollection propertyPredicates = new PredicatePropertyCollection();
			
			
			
			propertyPredicates.AddEquals("ConnID", connID);
			
			
			propertyPredicates.AddEquals("ID", iD);
			
			
			propertyPredicates.AddEquals("colID", colID);
			
			
			propertyPredicates.AddEquals("Bericht", bericht);
			

			return this.FindFirst(propertyPredicates);
		}

    } // class
} //namespace
