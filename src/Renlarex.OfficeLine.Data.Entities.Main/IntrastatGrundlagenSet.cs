/*
 * Holds a collection of IntrastatGrundlagen rows for one Mandant. Unlike the other sets, each
 * Fetch overload except the one taking a QueryParameterList requires a mandant and adds it as a
 * clause, and FindItem matches both key fields.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class IntrastatGrundlagenSet : EntitySet<IntrastatGrundlagenItem> {

		public IntrastatGrundlagenSet() {
		}

		public override Type EntityType {
			get {
				return typeof(IntrastatGrundlagenItem);
			}
		}

		public static IntrastatGrundlagenSet Fetch(IEntityAdapter adapter, Int16 mandant) {
			return Fetch(adapter, mandant, false);
		}

		public static IntrastatGrundlagenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot) {

			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IntrastatGrundlagenItem.MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		public static IntrastatGrundlagenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<IntrastatGrundlagenSet>(parameters);
		}

		/// <summary>
		/// The equality predicates use the item's MandantFieldID and IDFieldID constants and are
		/// passed to the inherited FindFirst, so an item from another Mandant with the same ID does
		/// not match.
		/// </summary>
		public IntrastatGrundlagenItem FindItem(System.Int16 mandant, System.Int16 iD) {
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicateProperties = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			predicateProperties.AddEquals(IntrastatGrundlagenItem.MandantFieldID, mandant);
			predicateProperties.AddEquals(IntrastatGrundlagenItem.IDFieldID, iD);

			return FindFirst(predicateProperties);
		}

	}

}
