using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of ArchivEKPosChargen instances.
	/// </summary>
	[Serializable()]
	public class ArchivEKPosChargenSet : EntitySet<ArchivEKPosChargenItem>
	{
		/// <summary>
		/// Initializes a new instance of ArchivEKPosChargenSet.
		/// </summary>
		public ArchivEKPosChargenSet()
		{
		}

		/// <summary>
		/// Gets the contained EntityType value.
		/// </summary>
		public override Type EntityType
		{
			// Reports the element type so the adapter materializes each row as
			// ArchivEKPosChargenItem.
			get { return typeof(ArchivEKPosChargenItem); }
		}

		#region Fetch and Select Operations
		/// <summary>
		/// Read a limited set of data for Mandant
		/// </summary>
		/// <param name="adapter">Data access provider (DbAdapter)</param>
		/// <param name="mandant">Maps to Mandant</param>
		/// <returns>A fully populated ArchivEKPosChargenSet instance</returns>
		public static ArchivEKPosChargenSet Fetch(
			IEntityAdapter adapter,
			short mandant
			)
		{
			// Defaults to a plain read without the uncommitted snapshot option.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Read a limited set of data for Mandant
		/// </summary>
		/// <param name="adapter">Data access provider (DbAdapter)</param>
		/// <param name="mandant">Maps to Mandant</param>
		/// <param name="uncommittedSnapshot">Indicates whether to use combinations of row locks to achieve snapshot isolation.</param>
		/// <returns>A fully populated ArchivEKPosChargenSet instance</returns>
		public static ArchivEKPosChargenSet Fetch(
			IEntityAdapter adapter,
			short mandant,
			bool uncommittedSnapshot
			)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Filters only by client, so every archived batch row of that client is loaded at
			// once.
			parameters.AddClauseParameter("Mandant", mandant);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Read a limited set of data for the specified conditions.
		/// </summary>
		/// <remarks>Use QueryParameterList to specify a custom where condition.</remarks>
		/// <param name="adapter">Data access provider (DbAdapter).</param>
		/// <param name="parameters">Specify custom parameters here.</param>
		/// <returns>A fully populated ArchivEKPosChargenSet instance</returns>
		public static ArchivEKPosChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Every overload ends here, so this is the single place where the adapter is called
			// for the set.
			return adapter.Fetch<ArchivEKPosChargenSet>(parameters);
		}
		#endregion

		/// <summary>
		/// Finds an item.
		/// </summary>
		/// <param name="aenderungsNr">Value for AenderungsNr.</param>
		/// <param name="belPosId">Value for BelPosId.</param>
		/// <param name="platzID">Value for PlatzID.</param>
		/// <param name="charge">Value for Charge.</param>
		/// <param name="mandant">Value for Mandant.</param>
		/// <returns>Item with the specified parameters.</returns>
		public ArchivEKPosChargenItem FindItem(int aenderungsNr, int belPosId, int platzID, string charge, short mandant)
		{
			// Matches the full five-part key against items already in memory; FindFirst returns
			// the first hit only, and no database query is made.
			PredicatePropertyCollection pc = new PredicatePropertyCollection();
			pc.AddEquals("AenderungsNr", aenderungsNr);
			pc.AddEquals("BelPosId", belPosId);
			pc.AddEquals("PlatzID", platzID);
			// Charge is compared as a string, so the match depends on exact text, including case
			// and padding, as the predicate compares it.
			pc.AddEquals("Charge", charge);
			pc.AddEquals("Mandant", mandant);
			return base.FindFirst(pc);
		}
	} // class ArchivEKPosChargenSet
} // namespace Renlarex.OfficeLine.Data.Entities.Main
