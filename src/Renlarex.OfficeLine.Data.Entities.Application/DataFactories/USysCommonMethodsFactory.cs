/*
 * Exposes adapter-bound create, fetch, delete and list calls for USysCommonMethodsItem. Every
 * method forwards to static members of USysCommonMethodsItem or USysCommonMethodsSet with
 * this.Adapter. Records use a four-part key: the strings token, property and method, plus an int
 * index.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysCommonMethodsFactory : EntityFactory<USysCommonMethodsItem, USysCommonMethodsSet>
	{
		public USysCommonMethodsFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		/// <summary>
		/// All four key parts are passed through in this order. GetItem and Delete expect the same
		/// order.
		/// </summary>
		public USysCommonMethodsItem Create( string token, string property, string method, int index )
		{
			return USysCommonMethodsItem.Create( this.Adapter, token, property, method, index );
		}
		

		/// <summary>
		/// Sets uncommittedSnapshot to false.
		/// </summary>
		public USysCommonMethodsItem GetItem( string token, string property, string method, int index )
		{
			return USysCommonMethodsItem.Fetch( this.Adapter, token, property, method, index, false);
		}

		public USysCommonMethodsItem GetItem( string token, string property, string method, int index, bool uncommittedSnapshot )
		{
			return USysCommonMethodsItem.Fetch( this.Adapter, token, property, method, index, uncommittedSnapshot );
		}

		/// <summary>
		/// Returns whatever USysCommonMethodsItem.Delete reports for the four-part key.
		/// </summary>
		public bool Delete( string token, string property, string method, int index )
		{
			return USysCommonMethodsItem.Delete( this.Adapter, token, property, method, index );
		}

		public USysCommonMethodsSet GetList()
		{
			return USysCommonMethodsSet.Fetch( this.Adapter, false );
		}

		public USysCommonMethodsSet GetList( bool uncommittedSnapshot )
		{
			return USysCommonMethodsSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysCommonMethodsFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
