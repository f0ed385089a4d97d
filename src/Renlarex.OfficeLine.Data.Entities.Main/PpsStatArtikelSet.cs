using System;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of <see cref="PpsStatArtikelItem"/> entities.
	/// </summary>
	[
	Serializable()
	]
	public class PpsStatArtikelSet : EntitySet<PpsStatArtikelItem>
	{
		/// <summary>
		/// Initializes a new instance.
		/// </summary>
		public PpsStatArtikelSet()
		{
		}

		/// <inheritdoc />
		public override System.Type EntityType
		{
			get { return typeof(PpsStatArtikelItem); }
		}

		/// <overloads>Fetches a new instance from the specified parameters.</overloads>
		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStatArtikelSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Indicates whether to include uncommitted data (fastest) or not (safest).</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStatArtikelSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			
			// configure fetching
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// configure predicates
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance from the specified parameters.
		/// </summary>
		/// <param name="adapter">The current entity adapter.</param>
		/// <param name="parameters">The query parameters.</param>
		/// <returns>The fetched instance.</returns>
		public static PpsStatArtikelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsStatArtikelSet>(parameters);
		}


		/// <summary>
		/// Finds an existing instance based on the primary key.
		/// </summary>
		/// <returns>The requested instance.</returns>
		public PpsStatArtikelItem FindItem(System.Int32 iD)
		{
			// This is a lookup by the single key ID among the rows already loaded in this set,
			// with no database round trip.
			return (PpsStatArtikelItem)base.FindFirst(PpsStatArtikelItem.IDFieldID, iD);
		}


	}
}
