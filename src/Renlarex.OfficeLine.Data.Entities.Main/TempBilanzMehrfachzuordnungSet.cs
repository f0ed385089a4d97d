/*
 * Loads and searches collections of TempBilanzMehrfachzuordnungItem through an IEntityAdapter.
 * Fetch passes a QueryParameterList to the adapter, and FindItem picks one loaded item by ConnID
 * and ID.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class TempBilanzMehrfachzuordnungSet : EntitySet<TempBilanzMehrfachzuordnungItem>
	{
		public TempBilanzMehrfachzuordnungSet()
		{
		}

		public override Type EntityType 
		{
			get
			{ 
				return typeof(TempBilanzMehrfachzuordnungItem); 
			}
		}

 
		public static TempBilanzMehrfachzuordnungSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter,false);
		}

		public static TempBilanzMehrfachzuordnungSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// Only the snapshot flag is set and no clause parameter is added, so this fetch is not
			// narrowed by any key value.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			return Fetch(adapter, parameters);
		}

		public static TempBilanzMehrfachzuordnungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			return (TempBilanzMehrfachzuordnungSet)adapter.Fetch<TempBilanzMehrfachzuordnungSet>(parameters);
		}

		/// <summary>
		/// The literals "ConnID" and "ID" must stay equal to the item's ConnIDFieldID and IDFieldID
		/// constants. The result is what FindFirst returns for the two equality predicates.
		/// </summary>
		public TempBilanzMehrfachzuordnungItem FindItem(int connID, int iD)
		{
			PredicatePropertyCollection propertyPredicates = new PredicatePropertyCollection();
			
			
			
			propertyPredicates.AddEquals("ConnID", connID);
			
			
			propertyPredicates.AddEquals("ID", iD);
			

			return this.FindFirst(propertyPredicates);
		}

    } // class
} //namespace
