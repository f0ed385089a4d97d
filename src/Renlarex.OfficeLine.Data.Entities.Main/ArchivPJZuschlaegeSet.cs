/*
 * Holds a typed list of ArchivPJZuschlaegeItem records. The Fetch overloads load it through the
 * adapter, either for one Mandant (with uncommittedSnapshot defaulting to false) or for any
 * caller-built parameter list. FindItem then searches the records already in the list by the same
 * seven key values the item uses, without touching the adapter.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;
using System.Xml.Serialization;

namespace Renlarex.OfficeLine.Data.Entities.Main {
	/// <summary>
	/// Represents a list of archived surcharge records of project document positions.
	/// This class contains methods to retrieve and find such records.
	/// </summary>
	[System.Serializable()]
	public class ArchivPJZuschlaegeSet : EntitySet<ArchivPJZuschlaegeItem> {

		public ArchivPJZuschlaegeSet() {
		}

		/// <summary>
		/// Returns the item type, not the set type, matching the item's own EntityType.
		/// </summary>
		public override System.Type EntityType {
			get { return typeof(ArchivPJZuschlaegeItem); }
		}

		#region Class Methods
		/// <summary>
		/// Defaults uncommittedSnapshot to false.
		/// </summary>
		public static ArchivPJZuschlaegeSet Fetch(IEntityAdapter adapter, short mandant) {
			return ArchivPJZuschlaegeSet.Fetch(adapter, mandant, false);
		}

		public static ArchivPJZuschlaegeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
			// parameters for the sql WHERE clause
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only clause, so every record of that Mandant is loaded.
			parameters.AddClauseParameter(ArchivPJZuschlaegeItem.MandantFieldID, mandant);

			return ArchivPJZuschlaegeSet.Fetch(adapter, parameters);
		}

		public static ArchivPJZuschlaegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<ArchivPJZuschlaegeSet>(parameters);
		}
		#endregion

		#region Methods
		public ArchivPJZuschlaegeItem FindItem(int aenderungsNr, int belID, int zuschlagID, int vorPosID, int steuerperiode, int erfassungstyp, short mandant) {
			// Adds one equality predicate per key value and returns the first loaded item matching
			// all seven through base FindFirst; this searches only what the list already holds.
			PredicatePropertyCollection Predicates = new PredicatePropertyCollection();


			Predicates.AddEquals(ArchivPJZuschlaegeItem.AenderungsNrFieldID, aenderungsNr);
			Predicates.AddEquals(ArchivPJZuschlaegeItem.BelIDFieldID, belID);
			Predicates.AddEquals(ArchivPJZuschlaegeItem.ZuschlagIDFieldID, zuschlagID);
			Predicates.AddEquals(ArchivPJZuschlaegeItem.VorPosIDFieldID, vorPosID);
			Predicates.AddEquals(ArchivPJZuschlaegeItem.SteuerperiodeFieldID, steuerperiode);
			Predicates.AddEquals(ArchivPJZuschlaegeItem.ErfassungstypFieldID, erfassungstyp);
			Predicates.AddEquals(ArchivPJZuschlaegeItem.MandantFieldID, mandant);
			return base.FindFirst(Predicates);
		}

		#endregion

	}
}
