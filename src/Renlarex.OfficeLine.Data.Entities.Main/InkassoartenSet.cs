/*
 * Holds a collection of Inkassoart rows, loaded through an IEntityAdapter with no clause
 * parameters, and finds one row by its key string.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class InkassoartenSet : EntitySet<InkassoartenItem> {

		public InkassoartenSet() {
		}

		public override Type EntityType {
			get {
				return typeof(InkassoartenItem);
			}
		}

		public static InkassoartenSet Fetch(IEntityAdapter adapter) {
			return Fetch(adapter, false);
		}

		public static InkassoartenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {

			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static InkassoartenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<InkassoartenSet>(parameters);
		}

		/// <summary>
		/// Single-field lookup through FindFirst on the item's InkassoartFieldID, which matches the
		/// one-part key.
		/// </summary>
		public InkassoartenItem FindItem(System.String inkassoart) {
			return FindFirst(InkassoartenItem.InkassoartFieldID, inkassoart);
		}

	}

}
