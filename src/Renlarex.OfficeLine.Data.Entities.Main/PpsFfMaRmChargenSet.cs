using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This component contains methods and properties for extending and improving adapter updates
	/// for the fully typed entity item PpsFfMaRmCharge
	/// </summary>
	[Serializable]
	public class PpsFfMaRmChargenSet : EntitySet<PpsFfMaRmChargenItem>
	{
		/// <summary>
		/// Creates a new instance of the <see cref="PpsFfMaRmChargenSet"/>
		/// </summary>
		public PpsFfMaRmChargenSet()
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
				return typeof(PpsFfMaRmChargenItem) ;
			}
		}

		/// <summary>
		/// Forwards the call to <see cref="IEntityAdapter.Fetch{TEntity}()"/> to fill a new instance of PpsFfMaRmChargenSet
		/// </summary>
		/// <param name="adapter">The adapter the query is executed through.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <returns>returns a new PpsFfMaRmChargenSet object</returns>
		public static PpsFfMaRmChargenSet Fetch(IEntityAdapter adapter, Int16 mandant){ return Fetch(adapter, mandant, false) ;}

		/// <summary>
		/// Forwards the call to <see cref="IEntityAdapter.Fetch{TEntity}()"/> to fill a new instance of PpsFfMaRmChargenSet
		/// </summary>
		/// <param name="adapter">The adapter the query is executed through.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <param name="uncommittedSnapshot">set to true in order to read potentially uncommitted data</param>
		/// <returns>returns a new PpsFfMaRmChargenSet object</returns>
		public static PpsFfMaRmChargenSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{
			// A fresh parameter list per call keeps the snapshot flag and clause values from
			// leaking between fetches.
			QueryParameterList parameters = new QueryParameterList() ; 
			parameters.UncommittedSnapshot = uncommittedSnapshot ;
        
			// Only Mandant filters the query, so the result holds every batch row of that Mandant.
			parameters.AddClauseParameter("Mandant",(object) mandant);  
        
			return Fetch(adapter, parameters) ;
		}

		/// <summary>
		/// Forwards the call to <see cref="IEntityAdapter.Fetch{TEntity}()"/> to fill a new instance of PpsFfMaRmChargenSet
		/// </summary>
		/// <param name="adapter">The adapter the query is executed through.</param>
		/// <param name="parameters">Additional parameters used in the query's WHERE clause.</param>
		/// <returns>returns a new PpsFfMaRmChargenSet object</returns>
		public static PpsFfMaRmChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			// The adapter builds and fills the set; this class adds no filtering of its own.
			return adapter.Fetch<PpsFfMaRmChargenSet>(parameters) ;
		}

		/// <summary>
		/// Finds a specific <see cref="PpsFfMaRmChargenItem"/> in this collection.
		/// </summary>
		/// <param name="rueckmeldungId">The RueckmeldungId.</param>
		/// <param name="charge">The Charge.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <returns>returns a new <see cref="PpsFfMaRmChargenItem"/> object</returns>
		public PpsFfMaRmChargenItem FindItem(Int32 rueckmeldungId, String charge, Int16 mandant)
		{
			// All three key columns are matched, so a batch with the same name under another
			// report or Mandant is not returned.
			PredicatePropertyCollection criteria = new PredicatePropertyCollection();
			criteria.AddEquals("RueckmeldungId", rueckmeldungId);
			criteria.AddEquals("Charge", charge);
			criteria.AddEquals("Mandant", mandant);
			// Searches only the items already loaded into this set; no query is issued.
			return FindFirst(criteria);
		}
		/// <summary>
		/// Forwards the call to <see cref="IEntityAdapter.Fetch{TEntity}()"/> to fill a new instance of PpsFfMaRmChargenSet
		/// </summary>
		/// <param name="adapter">The adapter the query is executed through.</param>
		/// <param name="rueckmeldungId">The RueckmeldungId.</param>
		/// <param name="mandant">The Mandant.</param>
		/// <param name="uncommittedSnapshot">set to true in order to read potentially uncommitted data</param>
		/// <returns>returns a new PpsFfMaRmChargenSet object</returns>
		public static PpsFfMaRmChargenSet Fetch(IEntityAdapter adapter, Int32 rueckmeldungId, Int16 mandant, Boolean uncommittedSnapshot)
		{
			// This overload loads all batches of one report by leaving Charge out of the WHERE
			// clause.
			QueryParameterList parameters = new QueryParameterList() ; 
			// There is no short overload for this filter, so callers always state whether
			// uncommitted rows may be read.
			parameters.UncommittedSnapshot = uncommittedSnapshot ;
        
			// RueckmeldungId and Mandant together select every batch row of one report.
			parameters.AddClauseParameter("RueckmeldungId",(object) rueckmeldungId);  
			parameters.AddClauseParameter("Mandant",(object) mandant);  
        
			// The result may be empty when the report has no batch rows.
			return Fetch(adapter, parameters) ;
		}
	}
}
