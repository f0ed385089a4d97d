using System;
using System.Diagnostics.CodeAnalysis;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region ArchivPJSteuernSet

	/// <summary>
	/// Provides a strong-typed collection of <see cref="ArchivPJSteuernItem"/> objects.
	/// </summary>
	[Serializable]
	public class ArchivPJSteuernSet : EntitySet<ArchivPJSteuernItem>
	{
		/// <summary>
		/// Creates a new <see cref="ArchivPJSteuernSet"/> instance.
		/// </summary>
		public ArchivPJSteuernSet()
		{
		}

		#region Overrides

		/// <summary>
		/// Gets the <see cref="IEntityItem"/> type for the collection.
		/// </summary>
		public override Type EntityType
		{
			// The base collection uses this type to know which item class it holds, so it must
			// name the same item type as the generic argument.
			get { return typeof(ArchivPJSteuernItem); }
		}

		#endregion

        #region Static Methods

        /// <summary>
        /// Fetches the collection of <see cref="ArchivPJSteuernItem"/>s.
        /// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to fetch .</param>
        /// <param name="mandant">The Mandant for the selection.</param>
        /// <returns>The <see cref="ArchivPJSteuernSet"/> collection.</returns>
		public static ArchivPJSteuernSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Defaults to a clean-state fetch; pass uncommittedSnapshot as true to read inside a
			// changed transaction.
			return Fetch(adapter, mandant, false);
		}

        /// <summary>
        /// Fetches the collection of <see cref="ArchivPJSteuernItem"/>s.
        /// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to fetch .</param>
        /// <param name="mandant">The Mandant for the selection.</param>
        /// <param name="uncommittedSnapshot">
        /// <e>True</e> to perform the fetch even if the transaction state has changed;
        /// <e>False</e> to perform the fetch only when the transaction state is known to be clean.
        /// </param>
        /// <returns>The <see cref="ArchivPJSteuernSet"/> collection.</returns>
		public static ArchivPJSteuernSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only the Mandant column is filtered, so every archived tax line of that company is
			// returned.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

        /// <summary>
        /// Fetches the collection of <see cref="ArchivPJSteuernItem"/>s.
        /// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter"/> used to fetch .</param>
        /// <param name="parameters">The <see cref="QueryParameterList"/> that uses the table field names.</param>
        /// <returns>The <see cref="ArchivPJSteuernSet"/> collection.</returns>
		public static ArchivPJSteuernSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The parameter names must be table field names, since they are passed to the adapter
			// unchanged.
			return adapter.Fetch<ArchivPJSteuernSet>(parameters);
		}
        #endregion

		#region Methods

		/// <summary>
		/// Attempt to locate an <see cref="ArchivPJSteuernItem"/> in the collection by searching key parts.
		/// </summary>
		/// <param name="aenderungsNr">The AenderungsNr for the item.</param>
		/// <param name="belID">The BelID for the item.</param>
		/// <param name="erfassungstyp">The Erfassungstyp for the item.</param>
		/// <param name="mandant">The Mandant for the item.</param>
		/// <param name="steuercode">The Steuercode for the item.</param>
		/// <returns>The first <see cref="ArchivPJSteuernItem" /> found by searching the key parts; otherwise null.</returns>
		public ArchivPJSteuernItem FindItem(Int32 aenderungsNr, Int32 belID, Int32 erfassungstyp, Int16 mandant, Int16 steuercode)
		{
			// The search runs over items already loaded in this collection and does not query the
			// database.
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			predicates.AddEquals("AenderungsNr", aenderungsNr);
			predicates.AddEquals("BelID", belID);
			predicates.AddEquals("Erfassungstyp", erfassungstyp);
			predicates.AddEquals("Mandant", mandant);
			predicates.AddEquals("Steuercode", steuercode);
			// All five key parts must match; if none does, the result is null, so callers must
			// check before use.
			return FindFirst(predicates);
		}
		#endregion
	}

	#endregion

}
