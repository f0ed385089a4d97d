#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;


	/// <summary>
	/// Implementation of the TempAzvProtokollSet class.
	/// </summary>
	[Serializable]

	public class TempAzvProtokollSet : EntitySet<TempAzvProtokollItem>
	{
		/// <summary>
		/// Default constructor.
		/// </summary>
		public TempAzvProtokollSet()
			: base()
		{
		}

		#region Public Properties

		/// <summary>
		/// Implementation of base class.
		/// </summary>
		public override Type EntityType
		{
			// Tells the base set which item type its rows are built from.
			get
			{
				return typeof(TempAzvProtokollItem);
			}
		}

		#endregion

		#region Public Static Methodes

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		public static TempAzvProtokollSet Fetch(IEntityAdapter adapter)
		{
			// Loads the whole log table with a committed read.
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="uncommittedSnapshot">Flag for fetching uncommitted snapshot.</param>
		public static TempAzvProtokollSet Fetch(IEntityAdapter adapter, Boolean uncommittedSnapshot)
		{
			// No filter is added, so every log row is fetched; pass a QueryParameterList to
			// restrict the result.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetch a new data entry.
		/// </summary>
		/// <param name="adapter">Data adapter.</param>
		/// <param name="parameters">A list of query parameters.</param>
		public static TempAzvProtokollSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter result is cast to the concrete set type this method returns.
			return (TempAzvProtokollSet)adapter.Fetch<TempAzvProtokollSet>(parameters);
		}
		#endregion
	}
}
