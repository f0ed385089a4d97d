using System;
using System.ComponentModel.Design.Serialization;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Typed entity collection class for EntityItem's of type 'Sachkonten'. 
	/// </summary>
	[Serializable]
	public class SachkontenSet : EntitySet<SachkontenItem>
	{

		/// <summary>
		/// Initializes a new instance of the <see cref="T:Sachkonten"/> class.
		/// </summary>
		public SachkontenSet() : base()
		{}


		/// <summary>
		/// Gets the configured entity type this set is based on.
		/// </summary>
		/// <value>The type of the entity.</value>
		public override Type EntityType
		{
			// The adapter uses this to know which item type to build when filling the set.
			get { return typeof(SachkontenItem); }
		}

		#region Static methods

		/// <summary>
		/// Fetches only those items matching the given load constraint parameters into a new instance of this type. 
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="mandant">Link auf Mandantentabelle</param>			
		/// <returns></returns>
		public static SachkontenSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}


		/// <summary>
		/// Fetches only those items matching the given load constraint parameters into a new instance of this type. 
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="mandant">Link auf Mandantentabelle</param>			
		/// <param name="uncommittedSnapshot">Whether to include uncommitted changes in the refresh.</param>
		/// <returns></returns>
		public static SachkontenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the accounts of the given company are loaded; no other filter is applied.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches specific items of type <see cref="T:SachkontenItem"/> into a new instance of this type.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="parameters">Parameters.</param>
		/// <returns></returns>
		public static SachkontenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills a new set; the result is not cached between calls.
			return adapter.Fetch<SachkontenSet>(parameters);
		}

		/// <summary>
		/// Gets the first available item of this entity collection  using the given predicate parameters.
		/// All predicates are AND'ed togother.
		/// </summary>
		/// <param name="saKto"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public SachkontenItem FindItem(string saKto, Int16 mandant)
		{
			// This searches only items already loaded into the set and never queries the database;
			// both key parts must match, and it returns null when none does.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("SaKto", saKto);
			predicates.AddEquals("Mandant", mandant);
	
			return (SachkontenItem)base.FindFirst(predicates);
		}
		#endregion
	}
}
