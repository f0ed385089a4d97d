using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of ArtikelKundenItem.
	/// </summary>
	[System.Serializable()]
	public class ArtikelKundenSet: EntitySet<ArtikelKundenItem>
	{
		
		/// <summary>
		/// Creates an instance of ArtikelKundenSet that represents an empty data set for adding a new set of entities.
		/// This is a constructor for internal use only (serialization purpose). 
		/// </summary>
		public ArtikelKundenSet() 
		{
		}

		/// <summary>
		/// Returns the of the items contained in the set.
		/// </summary>
		/// <value>A System.Type representing the type of the items contained in the set.</value>
	    public override Type EntityType
		{
			// This must name the item type for the set. The set's Fetch returns an
			// ArtikelKundenSet from adapter.Fetch.
			get { return typeof(ArtikelKundenItem); }
		}

		/// <summary>
		/// Loads and returns an instance of ArtikelKundenSet using the specified entity adapter.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <returns>Returns an instance of ArtikelKundenSet loaded using the specified adapter.</returns>
		public static ArtikelKundenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			// This overload reads only committed data.
			return Fetch(adapter, mandant, false);
		}
		
		/// <summary>
		/// Loads and returns an instance of ArtikelKundenSet using the specified entity adapter.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="uncommittedSnapshot">true to load data that is uncommitted by another transaction, false otherwise.</param>
		/// <returns>Returns an instance of ArtikelKundenSet loaded using the specified adapter.</returns>
		public static ArtikelKundenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The clause filters only on Mandant, so the result holds every customer-item record
			// of that company.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads and returns an instance of ArtikelKundenSet using the specified entity adapter.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="parameters">Parameters to use when returning a record.</param>
		/// <returns>Returns an instance of ArtikelKundenSet loaded using the specified adapter.</returns>
		public static ArtikelKundenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArtikelKundenSet>(parameters);
		}


	
		/// <summary>
		/// Return a ArtikelKundenItem of current set with specified parameters or null if not found.
		/// </summary>
		/// <param name="kunde">value for Kunde.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <returns>Returns a ArtikelKundenItem of current set with specified parameters or null if not found.</returns>
		public ArtikelKundenItem FindItem(string kunde, string artikelnummer, short mandant, int auspraegungID)
		{
			// The search runs against the items already in this set and does not query the
			// database. It returns null when no item matches all four values.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals("Kunde", kunde);
			predicateProperties.AddEquals("Artikelnummer", artikelnummer);
			predicateProperties.AddEquals("Mandant", mandant);
			predicateProperties.AddEquals("AuspraegungID", auspraegungID);
			// FindFirst returns the first match. The four values together form the full key, so at
			// most one item should match.
			return FindFirst(predicateProperties);
		}



		/// <summary>
		/// Loads and returns an instance of ArtikelKundenSet using the specified entity adapter.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="artikelnummer">value for Artikelnummer.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="auspraegungID">value for AuspraegungID.</param>
		/// <param name="uncommittedSnapshot">true to load data that is uncommitted by another transaction, false otherwise.</param>
		/// <returns>Returns an instance of ArtikelKundenSet loaded using the specified adapter.</returns>
		public static ArtikelKundenSet FetchByArtikelVarianten(IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungID, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Kunde is left out of the clause, so the result holds every customer's record for
			// this item and AuspraegungID within the company.
			parameters.AddClauseParameter("Artikelnummer", artikelnummer);
			parameters.AddClauseParameter("Mandant", mandant);
			parameters.AddClauseParameter("AuspraegungID", auspraegungID);
			return Fetch(adapter, parameters);

		}




		/// <summary>
		/// Loads and returns an instance of ArtikelKundenSet using the specified entity adapter.
		/// </summary>
		/// <param name="adapter">adapter to use when loading.</param>
		/// <param name="kunde">value for Kunde.</param>
		/// <param name="mandant">value for Mandant.</param>
		/// <param name="uncommittedSnapshot">true to load data that is uncommitted by another transaction, false otherwise.</param>
		/// <returns>Returns an instance of ArtikelKundenSet loaded using the specified adapter.</returns>
		public static ArtikelKundenSet FetchByKontokorrent(IEntityAdapter adapter, string kunde, short mandant, bool uncommittedSnapshot)
		{
			// The set's Fetch overloads build the clause with string literals, while the item uses
			// FieldID constants. Renaming a field means changing both.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only Kunde and Mandant are filtered, which returns all items this customer has
			// entries for.
			parameters.AddClauseParameter("Kunde", kunde);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);

		}



	}
}
