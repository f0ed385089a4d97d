/*
 * Holds a collection of ExcelExportImportDefinitionItem entities and loads it through an
 * IEntityAdapter. The Fetch overloads narrow step by step: the mandant-only call sets
 * uncommittedSnapshot to false, the next builds a QueryParameterList with a Mandant clause, and
 * the last passes that list to adapter.Fetch. FindItem then picks one loaded entry by four
 * equality conditions.
 */
using System;

using Renlarex.OfficeLine.Data;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ExcelExportImportDefinitionSet : EntitySet<ExcelExportImportDefinitionItem>
	{
		public ExcelExportImportDefinitionSet()
		{
		}

		#region EntitySet implementation
		public override Type EntityType
		{
			get {return typeof(ExcelExportImportDefinitionItem); }
		}

		public static ExcelExportImportDefinitionSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return ExcelExportImportDefinitionSet.Fetch(adapter, mandant, false);
		}
    	
		public static ExcelExportImportDefinitionSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Only Mandant goes into the query, so it has no condition on Bezeichnung, Aktion or
			// Mode.
			parameters.AddClauseParameter("Mandant", mandant);
			return ExcelExportImportDefinitionSet.Fetch(adapter, parameters);
		}

		public static ExcelExportImportDefinitionSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
			return adapter.Fetch<ExcelExportImportDefinitionSet>(parameters);
		}
		#endregion



		//find methods
		public ExcelExportImportDefinitionItem FindItem(string bezeichnung, short mandant, short aktion, short mode)
		{
			PredicatePropertyCollection pp = new PredicatePropertyCollection();
			pp.AddEquals("Bezeichnung", bezeichnung);
			pp.AddEquals("Mandant", mandant);
			pp.AddEquals("Aktion", aktion);
			pp.AddEquals("Mode", mode);
			return this.FindFirst(pp);
		}         

	}
}
