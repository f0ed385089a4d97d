/*
 * Holds a collection of import definitions, loaded through an IEntityAdapter without clause
 * parameters, and looks up one entry by its Int32 ID.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class ImportdefinitionenSet : EntitySet<ImportdefinitionenItem> {

		public ImportdefinitionenSet() {
		}

		public override Type EntityType {
			get {
				return typeof(ImportdefinitionenItem);
			}
		}

		public static ImportdefinitionenSet Fetch(IEntityAdapter adapter) {
			return Fetch(adapter, false);
		}

		public static ImportdefinitionenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {

			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static ImportdefinitionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<ImportdefinitionenSet>(parameters);
		}

		/// <summary>
		/// Uses the single-field FindFirst overload with the item's IDFieldID constant, since the
		/// key has only one field.
		/// </summary>
		public ImportdefinitionenItem FindItem(System.Int32 iD) {
			return FindFirst(ImportdefinitionenItem.IDFieldID, iD);
		}

	}

}
