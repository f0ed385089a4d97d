/*
 * Forwards create, fetch, delete and list calls for preference entities to their item and set
 * types, passing the Adapter from the base class. Items use a five-part string key of userName,
 * app, token, resource and property. Lists take no key part.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	using System;

	using Renlarex.OfficeLine.Data;
	
	public class USysPreferencesFactory : EntityFactory<USysPreferencesItem, USysPreferencesSet>
	{
		public USysPreferencesFactory(IEntityAdapter adapter)
			: base(adapter)
		{
		}
		
		/// <summary>
		/// The five key parts are all strings and positional. Every method here forwards them in
		/// the order userName, app, token, resource, property, so a swapped pair compiles but
		/// addresses another row.
		/// </summary>
		public USysPreferencesItem Create(String userName, String app, String token, String resource, String property)
		{
			return USysPreferencesItem.Create(this.Adapter, userName, app, token, resource, property);
		}
		
		/// <summary>
		/// Passes false for uncommittedSnapshot.
		/// </summary>
		public USysPreferencesItem GetItem(String userName, String app, String token, String resource, String property)
		{
			return USysPreferencesItem.Fetch(this.Adapter, userName, app, token, resource, property, false);
		}

		public USysPreferencesItem GetItem(String userName, String app, String token, String resource, String property, Boolean uncommittedSnapshot)
		{
			return USysPreferencesItem.Fetch(this.Adapter, userName, app, token, resource, property, uncommittedSnapshot);
		}
		
		public Boolean Delete(String userName, String app, String token, String resource, String property)
		{
			return USysPreferencesItem.Delete(this.Adapter, userName, app, token, resource, property);
		}

		
		/// <summary>
		/// Not narrowed to one user or app; the full set is fetched.
		/// </summary>
		public USysPreferencesSet GetList()
		{
			return USysPreferencesSet.Fetch(this.Adapter, false);
		}
		
		public USysPreferencesSet GetList(Boolean uncommittedSnapshot)
		{
			return USysPreferencesSet.Fetch(this.Adapter, uncommittedSnapshot);
		}
	}
}
