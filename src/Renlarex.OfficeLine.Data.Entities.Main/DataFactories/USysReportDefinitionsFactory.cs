/*
 * Delegates create, fetch, delete and list calls for report-definition entities to their item and
 * set types along with the base class's Adapter. Items are keyed by mandant and the string
 * keyValue, while lists are filtered by mandant only.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysReportDefinitionsFactory : EntityFactory<USysReportDefinitionsItem, USysReportDefinitionsSet>
	{
		public USysReportDefinitionsFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// The key order here is mandant first, then keyValue, which reverses the order used by the
		/// dialog configuration factories.
		/// </summary>
		public USysReportDefinitionsItem Create(Int16 mandant, String keyValue)
		{
			return USysReportDefinitionsItem.Create(this.Adapter, mandant, keyValue);
		}
		
		/// <summary>
		/// Passes false for uncommittedSnapshot.
		/// </summary>
		public USysReportDefinitionsItem GetItem(Int16 mandant, String keyValue)
		{
			return USysReportDefinitionsItem.Fetch(this.Adapter, mandant, keyValue, false);
		}

		public USysReportDefinitionsItem GetItem(Int16 mandant, String keyValue, Boolean uncommittedSnapshot)
		{
			return USysReportDefinitionsItem.Fetch(this.Adapter, mandant, keyValue, uncommittedSnapshot);
		}
		
		public Boolean Delete(Int16 mandant, String keyValue)
		{
			return USysReportDefinitionsItem.Delete(this.Adapter, mandant, keyValue);
		}

		
		/// <summary>
		/// Narrowed by mandant only, so keyValue plays no part in listing.
		/// </summary>
		public USysReportDefinitionsSet GetList(Int16 mandant)
		{
			return USysReportDefinitionsSet.Fetch(this.Adapter, mandant, false);
		}
		
		public USysReportDefinitionsSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return USysReportDefinitionsSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
		}
	}
}
