/*
 * Holds a collection of import-definition column entries, loads it through an IEntityAdapter with
 * no clause parameters, and finds one entry by its three-part key.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class ImportdefinitionenPositionenSet : EntitySet<ImportdefinitionenPositionenItem> {

		public ImportdefinitionenPositionenSet() {
		}

		public override Type EntityType {
			get {
				return typeof(ImportdefinitionenPositionenItem);
			}
		}

		public static ImportdefinitionenPositionenSet Fetch(IEntityAdapter adapter) {
			return Fetch(adapter, false);
		}

		public static ImportdefinitionenPositionenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {

			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static ImportdefinitionenPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<ImportdefinitionenPositionenSet>(parameters);
		}

		/// <summary>
		/// Combines equality predicates on all three key fields and returns whatever the inherited
		/// FindFirst yields. The literal property names must stay equal to the item's FieldID
		/// constants, which this method does not reference.
		/// </summary>
		public ImportdefinitionenPositionenItem FindItem(System.Int16 definitionstyp, string importdefinition, System.Int16 spalte) {
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicateProperties = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			predicateProperties.AddEquals("Definitionstyp", definitionstyp);
			predicateProperties.AddEquals("Importdefinition", importdefinition);
			predicateProperties.AddEquals("Spalte", spalte);

			return FindFirst(predicateProperties);
		}

	}

}
