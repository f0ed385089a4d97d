using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a collection of ArchivEKBelege instances.
	/// </summary>
	[Serializable()]
	public class ArchivEKBelegeSet : EntitySet<ArchivEKBelegeItem>
	{
		/// <summary>
		/// Initializes a new instance of ArchivEKBelegeSet.
		/// </summary>
		public ArchivEKBelegeSet()
		{
		}

		/// <summary>
		/// Gets the contained EntityType value.
		/// </summary>
		public override Type EntityType
		{
			// The set reports its item type rather than its own type, so adapter code that builds
			// or maps rows uses ArchivEKBelegeItem for each element.
			get { return typeof(ArchivEKBelegeItem); }
		}

		#region Fetch and Select Operations
		/// <summary>
		/// Read a limited set of data for Mandant
		/// </summary>
		/// <param name="adapter">Data access provider (DbAdapter)</param>
		/// <param name="mandant">Maps to Mandant</param>
		/// <returns>A fully populated ArchivEKBelegeSet instance</returns>
		public static ArchivEKBelegeSet Fetch(
			IEntityAdapter adapter,
			short mandant
			)
		{
			// Defaults to a plain read without the uncommitted snapshot option, so callers wanting
			// that isolation must use the three-argument overload.
			return Fetch(adapter, mandant, false);
		}
		/// <summary>
		/// Read a limited set of data for Mandant
		/// </summary>
		/// <param name="adapter">Data access provider (DbAdapter)</param>
		/// <param name="mandant">Maps to Mandant</param>
		/// <param name="uncommittedSnapshot">Indicates whether to use combinations of row locks to achieve snapshot isolation.</param>
		/// <returns>A fully populated ArchivEKBelegeSet instance</returns>
		public static ArchivEKBelegeSet Fetch(
			IEntityAdapter adapter,
			short mandant,
			bool uncommittedSnapshot
			)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// The clause name is a literal here instead of a field constant, so renaming the
			// Mandant column requires editing this string by hand.
			parameters.AddClauseParameter("Mandant", mandant);

			// All typed overloads funnel into the parameter-list overload, so any change to how
			// the adapter is called belongs there only.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Read a limited set of data for the specified conditions.
		/// </summary>
		/// <remarks>Use QueryParameterList to specify a custom where condition.</remarks>
		/// <param name="adapter">Data access provider (DbAdapter).</param>
		/// <param name="parameters">Specify custom parameters here.</param>
		/// <returns>A fully populated ArchivEKBelegeSet instance</returns>
		public static ArchivEKBelegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArchivEKBelegeSet>(parameters);
		}
		#endregion

		/// <summary>
		/// Finds an item.
		/// </summary>
		/// <param name="aenderungsNr">Value for AenderungsNr.</param>
		/// <param name="belID">Value for BelID.</param>
		/// <param name="mandant">Value for Mandant.</param>
		/// <returns>Item with the specified parameters.</returns>
		public ArchivEKBelegeItem FindItem(int aenderungsNr, int belID, short mandant)
		{
			// The three predicates together match an archived document on change number, document
			// id and client; FindFirst returns only the first match in the already loaded set,
			// with no database round trip.
			PredicatePropertyCollection pc = new PredicatePropertyCollection();
			pc.AddEquals("AenderungsNr", aenderungsNr);
			pc.AddEquals("BelID", belID);
			pc.AddEquals("Mandant", mandant);
			return base.FindFirst(pc);
		}
	} // class ArchivEKBelegeSet
} // namespace Renlarex.OfficeLine.Data.Entities.Main
