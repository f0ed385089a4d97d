using System;
using System.ComponentModel.Design.Serialization;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Typed entity collection class for EntityItem's of type 'Sachkontenarten'. 
	/// </summary>
	[Serializable]
	public class SachkontenartenSet : EntitySet<SachkontenartenItem>
	{

		/// <summary>
		/// Initializes a new instance of the <see cref="T:Sachkontenarten"/> class.
		/// </summary>
		public SachkontenartenSet() : base()
		{}


		/// <summary>
		/// Gets the configured entity type this set is based on.
		/// </summary>
		/// <value>The type of the entity.</value>
		public override Type EntityType
		{
			// The adapter uses this to know which item type to build when filling the set.
			get { return typeof(SachkontenartenItem); }
		}

		#region Static methods

		/// <summary>
		/// Fetches all items of type <see cref="T:SachkontenartenItem"/> into a new instance of this type.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <returns></returns>
		public static SachkontenartenSet Fetch(IEntityAdapter adapter)
		{
			// By default the set reads committed data only.
			return Fetch(adapter, false);
		}


		/// <summary>
		/// Fetches all items of type <see cref="T:SachkontenartenItem"/> into a new instance of this type.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="uncommittedSnapshot">Whether to include uncommitted changes in the refresh.</param>
		/// <returns></returns>
		public static SachkontenartenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// No clause is added, so every Sachkontenarten record is loaded, with no company
			// filter.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches specific items of type <see cref="T:SachkontenartenItem"/> into a new instance of this type.
		/// </summary>
		/// <param name="adapter">The adapter.</param>
		/// <param name="parameters">Parameters.</param>
		/// <returns></returns>
		public static SachkontenartenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills a new set; the result is not cached between calls.
			return adapter.Fetch<SachkontenartenSet>(parameters);
		}

		/// <summary>
		/// Gets the first available item of this entity collection that has the given value in <paramref name="kontengruppe" />.
		/// </summary>
		/// <param name="kontengruppe"></param>
		/// <returns></returns>
		public SachkontenartenItem FindItem(string kontengruppe)
		{
			// This searches only items already loaded into the set and never queries the database;
			// it returns the first match, or null when none matches.
			return (SachkontenartenItem)base.FindFirst(SachkontenartenItem.KontengruppeFieldID, kontengruppe);
		}
		#endregion
	}
}
