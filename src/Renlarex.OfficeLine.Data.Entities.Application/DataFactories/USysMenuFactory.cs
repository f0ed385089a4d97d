/*
 * Gives adapter-bound access to USysMenuItem and USysMenuSet. Records are keyed by name, and each
 * method forwards this.Adapter to the matching static call.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysMenuFactory : EntityFactory<USysMenuItem, USysMenuSet>
	{
		public USysMenuFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		public USysMenuItem Create( string name )
		{
			return USysMenuItem.Create( this.Adapter, name );
		}
		

		/// <summary>
		/// Reads with uncommittedSnapshot false.
		/// </summary>
		public USysMenuItem GetItem( string name )
		{
			return USysMenuItem.Fetch( this.Adapter, name, false);
		}

		public USysMenuItem GetItem( string name, bool uncommittedSnapshot )
		{
			return USysMenuItem.Fetch( this.Adapter, name, uncommittedSnapshot );
		}

		/// <summary>
		/// Reports the bool from USysMenuItem.Delete.
		/// </summary>
		public bool Delete( string name )
		{
			return USysMenuItem.Delete( this.Adapter, name );
		}

		/// <summary>
		/// Both list overloads return the full set, differing only in the snapshot flag.
		/// </summary>
		public USysMenuSet GetList()
		{
			return USysMenuSet.Fetch( this.Adapter, false );
		}

		public USysMenuSet GetList( bool uncommittedSnapshot )
		{
			return USysMenuSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysMenuFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
