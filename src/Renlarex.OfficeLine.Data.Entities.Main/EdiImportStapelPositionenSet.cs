using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of <see cref="EdiImportStapelPositionenItem"/> entities.
	/// </summary>
	[global::System.SerializableAttribute()]
	public class EdiImportStapelPositionenSet : EntitySet<EdiImportStapelPositionenItem>
	{
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="EdiImportStapelPositionenSet"/> class.
		/// </summary>
		public EdiImportStapelPositionenSet()
			: base()
		{
		}
		#endregion

		/// <see cref="EntitySet.EntityType"/>
		public override Type EntityType
		{
			get { return typeof(EdiImportStapelPositionenItem); }
		}
		#region Static API

		public static EdiImportStapelPositionenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static EdiImportStapelPositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Returns every line of the client in every batch. Use the overload taking a stapelId
			// to get the lines of one batch.
			parameters.AddClauseParameter("Mandant", (short)mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches all instances of <see cref="EdiImportStapelPositionenItem"/> entitys using a where query constructed from the specified <paramref name="parameters"/> list.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> to be set as the entity data source for the fetched entity. It will be queried to its main persistent store.</param>
		/// <param name="parameters">The <see cref="QueryParameterList"/> containing the constraints describing the entity.</param>
		public static EdiImportStapelPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<EdiImportStapelPositionenSet>(parameters);
		}

		/// <summary>
		/// Finds the first <see cref="EdiImportStapelPositionenItem"/> contained in the this set matching the specified keys.
		/// </summary>
		public EdiImportStapelPositionenItem FindItem(int id)
		{
			// Matches on Id only, over the items already loaded in this set. No query is sent to
			// the database.
			return FindFirst("Id", id);
		}

		/// <summary>
		/// Used by the batch's related accessor. It filters on both StapelId and Mandant, so the
		/// lines come from one batch of one client.
		/// </summary>
		public static EdiImportStapelPositionenSet Fetch(IEntityAdapter adapter, int stapelId, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("StapelId", (int)stapelId);
			parameters.AddClauseParameter("Mandant", (short)mandant);
			return Fetch(adapter, parameters);
		}
		#endregion
	}
}
