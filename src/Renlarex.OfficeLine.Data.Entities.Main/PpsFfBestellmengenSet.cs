using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This component contains methods and properties for extending and improving adapter updates
	/// for the fully typed entity item PpsFfBestellmengen
	/// </summary>
	[Serializable]
	public class PpsFfBestellmengenSet : EntitySet<PpsFfBestellmengenItem>
	{
		/// <summary>
		/// Creates a new instance of the <see cref="PpsFfBestellmengenSet"/>
		/// </summary>
		public PpsFfBestellmengenSet()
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
				return typeof(PpsFfBestellmengenItem) ;
			}
		}

		/// <summary>
		/// Forwards the call to <see cref="IEntityAdapter.Fetch{TEntity}()"/> to fill a new instance of PpsFfBestellmengenSet
		/// </summary>
		/// <param name="adapter">The adapter the query is executed through.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <returns>returns a new PpsFfBestellmengenSet object</returns>
		public static PpsFfBestellmengenSet Fetch(IEntityAdapter adapter, Int16 mandant){ return Fetch(adapter, mandant, false) ;}

		/// <summary>
		/// Forwards the call to <see cref="IEntityAdapter.Fetch{TEntity}()"/> to fill a new instance of PpsFfBestellmengenSet
		/// </summary>
		/// <param name="adapter">The adapter the query is executed through.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <param name="uncommittedSnapshot">set to true in order to read potentially uncommitted data</param>
		/// <returns>returns a new PpsFfBestellmengenSet object</returns>
		public static PpsFfBestellmengenSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{
			// A fresh parameter list per call keeps the snapshot flag and clause values from
			// leaking between fetches.
			QueryParameterList parameters = new QueryParameterList() ; 
			parameters.UncommittedSnapshot = uncommittedSnapshot ;
        
			// Only Mandant filters the query, so the result holds every row of that Mandant; the
			// cast selects the object overload.
			parameters.AddClauseParameter("Mandant",(object) mandant);  
        
			return Fetch(adapter, parameters) ;
		}

		/// <summary>
		/// Forwards the call to <see cref="IEntityAdapter.Fetch{TEntity}()"/> to fill a new instance of PpsFfBestellmengenSet
		/// </summary>
		/// <param name="adapter">The adapter the query is executed through.</param>
		/// <param name="parameters">Additional parameters used in the query's WHERE clause.</param>
		/// <returns>returns a new PpsFfBestellmengenSet object</returns>
		public static PpsFfBestellmengenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			// The adapter builds and fills the set; this class adds no filtering of its own.
			return adapter.Fetch<PpsFfBestellmengenSet>(parameters) ;
		}

		/// <summary>
		/// Finds a specific <see cref="PpsFfBestellmengenItem"/> in this collection.
		/// </summary>
		/// <param name="vorPosID">The VorPosID.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <returns>returns a new <see cref="PpsFfBestellmengenItem"/> object</returns>
		public PpsFfBestellmengenItem FindItem(Int32 vorPosID, Int16 mandant)
		{
			// Both key columns are matched, so an item with the same VorPosID under another
			// Mandant is never returned.
			PredicatePropertyCollection criteria = new PredicatePropertyCollection();
			criteria.AddEquals("VorPosID", vorPosID);
			criteria.AddEquals("Mandant", mandant);
			// Searches only the items already loaded into this set; no query is issued.
			return FindFirst(criteria);
		}
	}
}
