/*
 * Binds USysAddInDeinstallItem and USysAddInDeinstallSet access to one IEntityAdapter, so callers
 * can build, read, delete and list records without passing the adapter each time. Every method
 * forwards to a static member of those two types and supplies this.Adapter.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysAddInDeinstallFactory : EntityFactory<USysAddInDeinstallItem, USysAddInDeinstallSet>
	{
		public USysAddInDeinstallFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		/// <summary>
		/// The key is a string plus an int. The same pair must be given to GetItem or Delete to
		/// reach this record.
		/// </summary>
		public USysAddInDeinstallItem Create( string addIn, int iD )
		{
			return USysAddInDeinstallItem.Create( this.Adapter, addIn, iD );
		}
		

		/// <summary>
		/// Same as the three-argument overload with uncommittedSnapshot set to false.
		/// </summary>
		public USysAddInDeinstallItem GetItem( string addIn, int iD )
		{
			return USysAddInDeinstallItem.Fetch( this.Adapter, addIn, iD, false);
		}

		public USysAddInDeinstallItem GetItem( string addIn, int iD, bool uncommittedSnapshot )
		{
			return USysAddInDeinstallItem.Fetch( this.Adapter, addIn, iD, uncommittedSnapshot );
		}

		/// <summary>
		/// Passes on the bool from USysAddInDeinstallItem.Delete unchanged.
		/// </summary>
		public bool Delete( string addIn, int iD )
		{
			return USysAddInDeinstallItem.Delete( this.Adapter, addIn, iD );
		}

		public USysAddInDeinstallSet GetList()
		{
			return USysAddInDeinstallSet.Fetch( this.Adapter, false );
		}

		public USysAddInDeinstallSet GetList( bool uncommittedSnapshot )
		{
			return USysAddInDeinstallSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysAddInDeinstallFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
