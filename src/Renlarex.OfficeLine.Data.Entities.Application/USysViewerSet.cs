/*
 * Holds a collection of viewer items loaded through the adapter, unfiltered apart from the
 * uncommitted-snapshot flag, and offers a lookup by composite key over the loaded items.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application
{
	using System;
	using Renlarex.OfficeLine.Data.Entities.Application.DataFactories;
	using Renlarex.Core.ComponentModel;


	[Serializable]
	public class USysViewerSet : EntitySet<USysViewerItem>
	{
		public USysViewerSet()
		{
		}

		public override Type EntityType
		{
			get { return typeof(USysViewerItem); }
		}

		public static USysViewerSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		public static USysViewerSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			Data.QueryParameterList parameters = new Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}

		public static USysViewerSet Fetch(IEntityAdapter adapter, Data.QueryParameterList parameters)
		{
			return adapter.Fetch<USysViewerSet>(parameters);
		}

		/// <summary>
		/// Builds an equality criterion on each of the three key fields and passes them to
		/// FindFirst over the loaded items. The literal names must equal the field ID constants in
		/// USysViewerItem.
		/// </summary>
		public USysViewerItem FindItem(string view, string page, short index)
		{
			PredicatePropertyCollection criteria = new PredicatePropertyCollection();
			criteria.AddEquals("View", view);
			criteria.AddEquals("Page", page);
			criteria.AddEquals("Index", index);
			
			return this.FindFirst(criteria);
		}
	}
}
