using System;
using Renlarex.OfficeLine.Data;

using Renlarex.Core.ComponentModel;



namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity set class which represents a typed collection of MWMahnstapel entities.<br/><br/>
	/// </summary>
	[Serializable]
	public class MWMahnstapelSet : EntitySet<MWMahnstapelItem>
	{
		/// <summary>CTor</summary>
		public MWMahnstapelSet() : base()
		{
		}

		/// <summary>returns the type of this EntitySet instance</summary>
		public override Type EntityType
		{
			// Tells the generic adapter which item type the set holds.
			get { return typeof(MWMahnstapelItem); }
		}


		#region Fetch methods
		/// <summary>Fetches the set from the database or an existing set, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="mandant">The filter's value.</param>
		public static MWMahnstapelSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Loads all batches of one company from the committed snapshot.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>Fetches the set from the database or an existing set, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="mandant">The filter's value.</param>
		/// <param name="uncommittedSnapshot">in case the parameter is true the query will return the uncommittedSnapshot, otherwise the committedSnapshot</param>
		public static MWMahnstapelSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;


			// Filters on Mandant only, returning every batch of that company.
			parameters.AddClauseParameter(MWMahnstapelItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Fetches the set from the database or an existing set, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="parameters">parameters to use in the query</param>
		public static MWMahnstapelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<MWMahnstapelSet>(parameters);
		}
		#endregion

		/// <summary>
		/// Searches only the loaded records, with no database query.
		/// </summary>
		public MWMahnstapelItem FindItem(Int32 tANMahnstapel, Int16 mandant)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(MWMahnstapelItem.TANMahnstapelFieldID, tANMahnstapel);
			predicates.AddEquals(MWMahnstapelItem.MandantFieldID, mandant);
			// Returns the first record matching both key fields.
			return base.FindFirst(predicates);
		}
	}
}
