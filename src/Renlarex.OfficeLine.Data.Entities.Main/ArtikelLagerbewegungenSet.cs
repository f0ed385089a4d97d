using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of ArtikelLagerbewegungenItem.
	/// </summary>
	[System.Serializable()]
	public class ArtikelLagerbewegungenSet: EntitySet<ArtikelLagerbewegungenItem>
	{
		
		/// <summary>
		/// Creates an instance of ArtikelLagerbewegungenSet that represents an empty data set for adding a new set of entities.
		/// This is a constructor for internal use only (serialization purpose). 
		/// </summary>
		public ArtikelLagerbewegungenSet() 
		{
		}

		/// <summary>
		/// Returns the of the items contained in the set.
		/// </summary>
		/// <value>A System.Type representing the type of the items contained in the set.</value>
	    public override Type EntityType
		{
			// Must name the item type for the set.
			get { return typeof(ArtikelLagerbewegungenItem); }
		}

		/// <summary>
		/// Loads and returns an instance of ArtikelLagerbewegungenSet using the specified entity adapter.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <returns>Returns an instance of ArtikelLagerbewegungenSet loaded using the specified adapter.</returns>
		public static ArtikelLagerbewegungenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// Committed data only.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Loads and returns an instance of ArtikelLagerbewegungenSet using the specified entity adapter.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="uncommittedSnapshot">true to load data that is uncommitted by another transaction, false otherwise.</param>
		/// <returns>Returns an instance of ArtikelLagerbewegungenSet loaded using the specified adapter.</returns>
		public static ArtikelLagerbewegungenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters only on Mandant, so the set holds every movement record of that company.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads and returns an instance of ArtikelLagerbewegungenSet using the specified entity adapter.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="parameters">Parameters to use when returning a record.</param>
		/// <returns>Returns an instance of ArtikelLagerbewegungenSet loaded using the specified adapter.</returns>
		public static ArtikelLagerbewegungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArtikelLagerbewegungenSet>(parameters);
		}


	
		/// <summary>
		/// Return a ArtikelLagerbewegungenItem of current set with specified parameters or null if not found.
		/// </summary>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="platzID">value for PlatzID.</param>
		/// <param name="letzteBewegung">value for LetzteBewegung.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <returns>Returns a ArtikelLagerbewegungenItem of current set with specified parameters or null if not found.</returns>
		public ArtikelLagerbewegungenItem FindItem(string artikelnummer, int platzID, DateTime letzteBewegung, int auspraegungID, short mandant)
		{
			// The search runs over the loaded items only and returns null if nothing matches.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals("Artikelnummer", artikelnummer);
			predicateProperties.AddEquals("PlatzID", platzID);
			// Equality on LetzteBewegung compares the full DateTime value, so a value differing in
			// time of day does not match.
			predicateProperties.AddEquals("LetzteBewegung", letzteBewegung);
			predicateProperties.AddEquals("AuspraegungID", auspraegungID);
			predicateProperties.AddEquals("Mandant", mandant);
			return FindFirst(predicateProperties);
		}


	}
}
