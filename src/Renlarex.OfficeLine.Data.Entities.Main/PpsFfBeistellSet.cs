using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This component contains methods and properties for extending and improving adapter updates
	/// for the fully typed entity item PpsFfBeistell
	/// </summary>
	[Serializable]
	public class PpsFfBeistellSet : EntitySet<PpsFfBeistellItem>
	{
		/// <summary>
		/// Creates a new instance of the <see cref="PpsFfBeistellSet"/>
		/// </summary>
		public PpsFfBeistellSet()
		{
		}

		/// <summary>
		/// Gets the type of the entity item associated with this collection.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				// The set reports the item type rather than its own type, so the base collection
				// knows which entity it holds.
				return typeof(PpsFfBeistellItem) ;
			}
		}

		/// <summary>
		/// Forwards the call to <see cref="IEntityAdapter.Fetch{TEntity}()"/> to fill a new instance of PpsFfBeistellSet
		/// </summary>
		/// <param name="adapter">The adapter the query is executed through.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <returns>returns a new PpsFfBeistellSet object</returns>
		public static PpsFfBeistellSet Fetch(IEntityAdapter adapter, Int16 mandant){ return Fetch(adapter, mandant, false) ;}

		/// <summary>
		/// Forwards the call to <see cref="IEntityAdapter.Fetch{TEntity}()"/> to fill a new instance of PpsFfBeistellSet
		/// </summary>
		/// <param name="adapter">The adapter the query is executed through.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <param name="uncommittedSnapshot">set to true in order to read potentially uncommitted data</param>
		/// <returns>returns a new PpsFfBeistellSet object</returns>
		public static PpsFfBeistellSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{
			// A fresh parameter list per call keeps the snapshot flag and clause values from
			// leaking between fetches.
			QueryParameterList parameters = new QueryParameterList() ; 
			// When true, the query may return rows from transactions that have not committed yet;
			// the short overload always passes false.
			parameters.UncommittedSnapshot = uncommittedSnapshot ;
        
			// Only the Mandant column filters the query, so the result holds every row of that
			// Mandant; the boxing picks the object overload of AddClauseParameter.
			parameters.AddClauseParameter("Mandant",(object) mandant);  
        
			return Fetch(adapter, parameters) ;
		}

		/// <summary>
		/// Forwards the call to <see cref="IEntityAdapter.Fetch{TEntity}()"/> to fill a new instance of PpsFfBeistellSet
		/// </summary>
		/// <param name="adapter">The adapter the query is executed through.</param>
		/// <param name="parameters">Additional parameters used in the query's WHERE clause.</param>
		/// <returns>returns a new PpsFfBeistellSet object</returns>
		public static PpsFfBeistellSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			// The adapter builds and fills the set; this class adds no filtering of its own.
			return adapter.Fetch<PpsFfBeistellSet>(parameters) ;
		}

		/// <summary>
		/// Finds a specific <see cref="PpsFfBeistellItem"/> in this collection.
		/// </summary>
		/// <param name="belId">The BelId.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <returns>returns a new <see cref="PpsFfBeistellItem"/> object</returns>
		public PpsFfBeistellItem FindItem(Int32 belId, Int16 mandant)
		{
			// Both key columns are matched, so an item with the same BelId under another Mandant
			// is never returned.
			PredicatePropertyCollection criteria = new PredicatePropertyCollection();
			criteria.AddEquals("BelId", belId);
			criteria.AddEquals("Mandant", mandant);
			// Searches only the items already loaded into this set and issues no query; FindFirst
			// returns the first match when several items satisfy the criteria.
			return FindFirst(criteria);
		}
	}
}
