/*
 * Holds GSImportformateItem entities fetched through an IEntityAdapter and finds one by its two
 * key values. Unlike the mandant-based sets, the Fetch chain adds no clause parameter, only the
 * UncommittedSnapshot flag, before passing the list to adapter.Fetch.
 */
using System;

using Renlarex.OfficeLine.Data;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class GSImportformateSet : EntitySet<GSImportformateItem>
	{
		public GSImportformateSet()
		{
		}

		#region EntitySet implementation
		public override Type EntityType
		{
			get {return typeof(GSImportformateItem); }
		}

		public static GSImportformateSet Fetch(IEntityAdapter adapter)
		{
			return GSImportformateSet.Fetch(adapter, false);
		}
    	
		public static GSImportformateSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return GSImportformateSet.Fetch(adapter, parameters);
		}

		public static GSImportformateSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
			return adapter.Fetch<GSImportformateSet>(parameters);
		}
		#endregion



		//find methods
		public GSImportformateItem FindItem(string name, bool genericImportClass)
		{
			PredicatePropertyCollection pp = new PredicatePropertyCollection();
			pp.AddEquals("Name", name);
			// Both key values must match, so one Name can appear once for each GenericImportClass
			// value.
			pp.AddEquals("GenericImportClass", genericImportClass);
			return this.FindFirst(pp);
		}         

	}
}
