/*
 * Wraps an IEntityAdapter for USysMenuButtonsItem records keyed by a single string, menuID. Every
 * method forwards to a static member of the item or set type and supplies this.Adapter.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysMenuButtonsFactory : EntityFactory<USysMenuButtonsItem, USysMenuButtonsSet>
	{
		public USysMenuButtonsFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		public USysMenuButtonsItem Create( string menuID )
		{
			return USysMenuButtonsItem.Create( this.Adapter, menuID );
		}
		

		/// <summary>
		/// Same as calling the next overload with false.
		/// </summary>
		public USysMenuButtonsItem GetItem( string menuID )
		{
			return USysMenuButtonsItem.Fetch( this.Adapter, menuID, false);
		}

		public USysMenuButtonsItem GetItem( string menuID, bool uncommittedSnapshot )
		{
			return USysMenuButtonsItem.Fetch( this.Adapter, menuID, uncommittedSnapshot );
		}

		/// <summary>
		/// Returns USysMenuButtonsItem.Delete's result unchanged.
		/// </summary>
		public bool Delete( string menuID )
		{
			return USysMenuButtonsItem.Delete( this.Adapter, menuID );
		}

		/// <summary>
		/// Lists with uncommittedSnapshot false.
		/// </summary>
		public USysMenuButtonsSet GetList()
		{
			return USysMenuButtonsSet.Fetch( this.Adapter, false );
		}

		public USysMenuButtonsSet GetList( bool uncommittedSnapshot )
		{
			return USysMenuButtonsSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysMenuButtonsFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
