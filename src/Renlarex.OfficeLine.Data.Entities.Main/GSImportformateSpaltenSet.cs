/*
 * Holds GSImportformateSpaltenItem entities loaded through an IEntityAdapter with no clause
 * parameters, only the UncommittedSnapshot flag, which the parameterless overload sets to false.
 * FindItem then picks one entry matching both Importformat and Spalte.
 */
using System;

using Renlarex.OfficeLine.Data;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class GSImportformateSpaltenSet : EntitySet<GSImportformateSpaltenItem>
	{
		public GSImportformateSpaltenSet()
		{
		}

		#region EntitySet implementation
		public override Type EntityType
		{
			get {return typeof(GSImportformateSpaltenItem); }
		}

		public static GSImportformateSpaltenSet Fetch(IEntityAdapter adapter)
		{
			return GSImportformateSpaltenSet.Fetch(adapter, false);
		}
    	
		public static GSImportformateSpaltenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No Importformat filter is added, so selecting the columns of one format is left to
			// FindItem or to a caller-built parameter list.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return GSImportformateSpaltenSet.Fetch(adapter, parameters);
		}

		public static GSImportformateSpaltenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
			return adapter.Fetch<GSImportformateSpaltenSet>(parameters);
		}
		#endregion



		//find methods
		public GSImportformateSpaltenItem FindItem(string importformat, short spalte)
		{
			PredicatePropertyCollection pp = new PredicatePropertyCollection();
			pp.AddEquals("Importformat", importformat);
			pp.AddEquals("Spalte", spalte);
			return this.FindFirst(pp);
		}         

	}
}
