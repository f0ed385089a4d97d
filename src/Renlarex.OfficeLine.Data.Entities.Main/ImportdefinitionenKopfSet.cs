/*
 * Holds a collection of import-definition header items, loads it through an IEntityAdapter with no
 * clause parameters, and finds one entry by its composite key.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class ImportdefinitionenKopfSet : EntitySet<ImportdefinitionenKopfItem> {

		public ImportdefinitionenKopfSet() {
		}

		public override Type EntityType {
			get {
				return typeof(ImportdefinitionenKopfItem);
			}
		}

		public static ImportdefinitionenKopfSet Fetch(IEntityAdapter adapter) {
			return Fetch(adapter, false);
		}

		public static ImportdefinitionenKopfSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {

			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static ImportdefinitionenKopfSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<ImportdefinitionenKopfSet>(parameters);
		}

		/// <summary>
		/// Matches both key fields with equality predicates and returns whatever the inherited
		/// FindFirst yields. The property names are literals that must stay equal to the item's
		/// DefinitionstypFieldID and ImportdefinitionFieldID values.
		/// </summary>
		public ImportdefinitionenKopfItem FindItem(System.Int16 definitionstyp, string importdefinition) {
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicateProperties = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			predicateProperties.AddEquals("Definitionstyp", definitionstyp);
			predicateProperties.AddEquals("Importdefinition", importdefinition);

			return FindFirst(predicateProperties);
		}

	}

}
