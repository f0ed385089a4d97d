using System;
using System.ComponentModel.Design.Serialization;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Typed entity collection class for EntityItem's of type 'SachkontenJournale'. 
	/// </summary>
	[Serializable]
	public class SachkontenJournaleSet : EntitySet<SachkontenJournaleItem>
	{

		/// <summary>
		/// Initializes a new instance of the <see cref="T:SachkontenJournale"/> class.
		/// </summary>
		public SachkontenJournaleSet() : base()
		{}


		/// <summary>
		/// Gets the configured entity type this set is based on.
		/// </summary>
		/// <value>The type of the entity.</value>
		public override Type EntityType
		{
			get { return typeof(SachkontenJournaleItem); }
		}

		#region Static methods

		/// <summary>
		/// Fetches only those items matching the given load constraint parameters into a new instance of this type. 
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="mandant">Link to Mandanten table</param>			
		/// <returns></returns>
		public static SachkontenJournaleSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}


		/// <summary>
		/// Fetches only those items matching the given load constraint parameters into a new instance of this type. 
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="mandant">Link to Mandanten table</param>			
		/// <param name="uncommittedSnapshot">Whether to include uncommitted changes in the refresh.</param>
		/// <returns></returns>
		public static SachkontenJournaleSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The field name is written out here rather than taken from
			// SachkontenJournaleItem.MandantFieldID, so a rename must be made in both places.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches specific items of type <see cref="T:SachkontenJournaleItem"/> into a new instance of this type.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="parameters">Parameters.</param>
		/// <returns></returns>
		public static SachkontenJournaleSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills a new set; the result is not cached between calls.
			return adapter.Fetch<SachkontenJournaleSet>(parameters);
		}

		/// <summary>
		/// Gets the first available item of this entity collection  using the given predicate parameters.
		/// All predicates are AND'ed togother.
		/// </summary>
		/// <param name="saKto"></param>
		/// <param name="mandant"></param>
		/// <param name="journal"></param>
		/// <returns></returns>
		public SachkontenJournaleItem FindItem(string saKto, Int16 mandant, Int16 journal)
		{
			// This searches only items already loaded into the set and never queries the database;
			// it returns null when none matches.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("SaKto", saKto);
			predicates.AddEquals("Mandant", mandant);
			predicates.AddEquals("Journal", journal);
	
			return (SachkontenJournaleItem)base.FindFirst(predicates);
		}
		#endregion
		/// <summary>
		/// This overload is what SachkontenItem uses to load the links of one account, filtered by
		/// account number and company.
		/// </summary>
		static public SachkontenJournaleSet Fetch(IEntityAdapter adapter, string saKto, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The field names are written out here too, and must match the item's field IDs.
			parameters.AddClauseParameter("SaKto", saKto);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
	}
}
