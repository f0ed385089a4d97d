using System;
using Renlarex.OfficeLine.Data;

using Renlarex.Core.ComponentModel;



namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity set class which represents a typed collection of Mitarbeiter entities.<br/><br/>
	/// </summary>
	[Serializable]
	public class MitarbeiterSet : EntitySet<MitarbeiterItem>
	{
		/// <summary>CTor</summary>
		public MitarbeiterSet() : base()
		{
		}

		/// <summary>returns the type of this EntitySet instance</summary>
		public override Type EntityType
		{
			// The set reports the item type so that the generic adapter knows which records it
			// holds.
			get { return typeof(MitarbeiterItem); }
		}


		#region Fetch methods
		/// <summary>Fetches the set from the database or an existing set, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="mandant">The filter's value.</param>
		public static MitarbeiterSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Loads all staff of one company from the committed snapshot.
			return Fetch(adapter, mandant, false);
		}

		/// <summary>Fetches the set from the database or an existing set, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="mandant">The filter's value.</param>
		/// <param name="uncommittedSnapshot">in case the parameter is true the query will return the uncommittedSnapshot, otherwise the committedSnapshot</param>
		public static MitarbeiterSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;


			// Only Mandant is filtered, so every staff record of that company is loaded, active or
			// not.
			parameters.AddClauseParameter(MitarbeiterItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>Fetches the set from the database or an existing set, if it's present in the adapter.</summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="parameters">parameters to use in the query</param>
		public static MitarbeiterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<MitarbeiterSet>(parameters);
		}
		#endregion

		/// <summary>
		/// Searches only records already loaded in this set; it never queries the database.
		/// </summary>
		public MitarbeiterItem FindItem(string nummer, Int16 mandant)
		{
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals(MitarbeiterItem.NummerFieldID, nummer);
			predicates.AddEquals(MitarbeiterItem.MandantFieldID, mandant);
			// Returns the first match on both key fields, which is unique when the set holds
			// distinct keys.
			return base.FindFirst(predicates);
		}
	}
}
