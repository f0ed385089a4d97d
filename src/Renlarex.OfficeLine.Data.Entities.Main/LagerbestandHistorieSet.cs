using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents the container items of entity
	/// object 'Main.LagerbestandHistorieItem'.
	/// </summary>
	[Serializable]
	public class LagerbestandHistorieSet : EntitySet<LagerbestandHistorieItem>
	{
		/// <summary>
		/// Initializes a new instance of the LagerbestandHistorieSet class.
		/// </summary>
		public LagerbestandHistorieSet()
		{
		}
		public override Type EntityType
		{
			get { return typeof(LagerbestandHistorieItem); }
		}

		#region Static Methods

		/// <summary>
		/// Fetches a set of LagerbestandHistorieSet.
		/// </summary>
		public static LagerbestandHistorieSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Loads every history row of one company, across all articles, dates and locations, so
			// the set can be large.
			return LagerbestandHistorieSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a set of LagerbestandHistorieSet.
		/// </summary>
		public static LagerbestandHistorieSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters by company only; the literal field name must stay equal to
			// LagerbestandHistorieItem.MandantFieldID.
			parameters.AddClauseParameter("Mandant", mandant);

			return LagerbestandHistorieSet.Fetch(adapter, parameters);	
		}

		/// <summary>
		/// Fetches a set of entities with a specific query.
		/// </summary>
		public static LagerbestandHistorieSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills the set; the result lives only in memory until it is
			// fetched again.
			return adapter.Fetch<LagerbestandHistorieSet>(parameters);
		}
		#endregion

		#region Public Methods

		/// <summary>
		/// Searches a specific item in this set.
		/// </summary>
		public LagerbestandHistorieItem FindItem(String artikelnummer, Int32 auspraegungID, DateTime datum, String lagerkennung, Int16 mandant)
		{
			// Searches rows already loaded in this set and does not go to the database, so a row
			// not fetched is not found.
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicates = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			predicates.AddEquals(LagerbestandHistorieItem.ArtikelnummerFieldID, artikelnummer);
			predicates.AddEquals(LagerbestandHistorieItem.AuspraegungIDFieldID, auspraegungID);
			predicates.AddEquals(LagerbestandHistorieItem.DatumFieldID, datum);
			predicates.AddEquals(LagerbestandHistorieItem.LagerkennungFieldID, lagerkennung);
			predicates.AddEquals(LagerbestandHistorieItem.MandantFieldID, mandant);
			
			// Returns the first item whose five key fields all match, or whatever FindFirst yields
			// when none does.
			return this.FindFirst(predicates);
		}

		#endregion
	}
}
