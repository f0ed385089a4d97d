using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of <see cref="EdiImportStapelItem"/> entities.
	/// </summary>
	[global::System.SerializableAttribute()]
	public class EdiImportStapelSet : EntitySet<EdiImportStapelItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiImportStapelSet"/> class.
		/// </summary>
		public EdiImportStapelSet()
			: base()
		{
		}
		#endregion

		/// <see cref="EntitySet.EntityType"/>
		public override Type EntityType
		{
			get { return typeof(EdiImportStapelItem); }
		}
		#region Static API

		public static EdiImportStapelSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static EdiImportStapelSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", (short)mandant);
			// Returns every batch of the client, and it may be large, because the file content of
			// each batch is loaded with it.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches all instances of <see cref="EdiImportStapelItem"/> entitys using a where query constructed from the specified <paramref name="parameters"/> list.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to be set as the entity data source for the fetched entity. It will be queried to its main persistent store.</param>
		/// <param name="parameters">The <see cref="QueryParameterList"/> containing the constraints describing the entity.</param>
		public static EdiImportStapelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiImportStapelSet>(parameters);
		}

		/// <summary>
		/// Finds the first <see cref="EdiImportStapelItem"/> contained in the this set matching the specified keys.
		/// </summary>
		public EdiImportStapelItem FindItem(int id, short mandant)
		{
			// Both key parts are checked because Id alone is not guaranteed unique across clients.
			// The search only looks at items already loaded in this set.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("Id", id);
			predicates.AddEquals("Mandant", mandant);
			return FindFirst(predicates);
		}
		#endregion
	}
}
