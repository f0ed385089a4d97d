/*
 * Provides adapter-bound create, fetch, delete and list calls for USysNLSStringsItem. Each method
 * forwards this.Adapter to a static member of the item or set type. The key is addIn, resource and
 * an int iD.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysNLSStringsFactory : EntityFactory<USysNLSStringsItem, USysNLSStringsSet>
	{
		public USysNLSStringsFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		/// <summary>
		/// Arguments are forwarded in the order addIn, resource, iD. GetItem and Delete expect the
		/// same order.
		/// </summary>
		public USysNLSStringsItem Create( string addIn, string resource, int iD )
		{
			return USysNLSStringsItem.Create( this.Adapter, addIn, resource, iD );
		}
		

		/// <summary>
		/// Uses false for uncommittedSnapshot.
		/// </summary>
		public USysNLSStringsItem GetItem( string addIn, string resource, int iD )
		{
			return USysNLSStringsItem.Fetch( this.Adapter, addIn, resource, iD, false);
		}

		public USysNLSStringsItem GetItem( string addIn, string resource, int iD, bool uncommittedSnapshot )
		{
			return USysNLSStringsItem.Fetch( this.Adapter, addIn, resource, iD, uncommittedSnapshot );
		}

		/// <summary>
		/// Returns the bool from USysNLSStringsItem.Delete.
		/// </summary>
		public bool Delete( string addIn, string resource, int iD )
		{
			return USysNLSStringsItem.Delete( this.Adapter, addIn, resource, iD );
		}

		public USysNLSStringsSet GetList()
		{
			return USysNLSStringsSet.Fetch( this.Adapter, false );
		}

		public USysNLSStringsSet GetList( bool uncommittedSnapshot )
		{
			return USysNLSStringsSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysNLSStringsFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
