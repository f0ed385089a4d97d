using System;
using Renlarex.OfficeLine.Data;

using Renlarex.Core.ComponentModel;



namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity set class which represents a typed collection of Mustervertrag entities.<br/><br/>
	/// </summary>
	[Serializable]
	public class MustervertragSet : EntitySet<MustervertragItem>
	{
		/// <summary>CTor</summary>
		public MustervertragSet() : base()
		{
		}

		/// <summary>returns the type of this EntitySet instance</summary>
		public override Type EntityType
		{
			// Tells the generic adapter which item type the set holds.
			get { return typeof(MustervertragItem); }
		}


		#region Fetch methods
		/// <summary>Fetches the set from the database or an existing set, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="mandant">The filter's value.</param>
		public static MustervertragSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Loads all templates of one company from the committed snapshot.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>Fetches the set from the database or an existing set, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="mandant">The filter's value.</param>
		/// <param name="uncommittedSnapshot">in case the parameter is true the query will return the uncommittedSnapshot, otherwise the committedSnapshot</param>
		public static MustervertragSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;


			// Filters on Mandant only, so every template of the company is returned.
			parameters.AddClauseParameter(MustervertragItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Fetches the set from the database or an existing set, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="parameters">parameters to use in the query</param>
		public static MustervertragSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<MustervertragSet>(parameters);
		}
		#endregion

		/// <summary>
		/// Searches the records already in this set, without a database query.
		/// </summary>
		public MustervertragItem FindItem(Int32 mustervertragsnummer, Int16 mandant)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(MustervertragItem.MustervertragsnummerFieldID, mustervertragsnummer);
			predicates.AddEquals(MustervertragItem.MandantFieldID, mandant);
			// Returns the first record matching both key fields.
			return base.FindFirst(predicates);
		}
	}
}
