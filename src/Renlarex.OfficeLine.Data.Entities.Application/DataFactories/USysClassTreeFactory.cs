/*
 * Wraps an IEntityAdapter so USysClassTreeItem records can be created, fetched, deleted and listed
 * through instance calls. Each call forwards this.Adapter to the matching static member. The key
 * is classValue plus an int index.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysClassTreeFactory : EntityFactory<USysClassTreeItem, USysClassTreeSet>
	{
		public USysClassTreeFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		public USysClassTreeItem Create( string classValue, int index )
		{
			return USysClassTreeItem.Create( this.Adapter, classValue, index );
		}
		

		/// <summary>
		/// Reads with uncommittedSnapshot false. Use the overload below to pass true.
		/// </summary>
		public USysClassTreeItem GetItem( string classValue, int index )
		{
			return USysClassTreeItem.Fetch( this.Adapter, classValue, index, false);
		}

		public USysClassTreeItem GetItem( string classValue, int index, bool uncommittedSnapshot )
		{
			return USysClassTreeItem.Fetch( this.Adapter, classValue, index, uncommittedSnapshot );
		}

		/// <summary>
		/// Result comes straight from USysClassTreeItem.Delete.
		/// </summary>
		public bool Delete( string classValue, int index )
		{
			return USysClassTreeItem.Delete( this.Adapter, classValue, index );
		}

		public USysClassTreeSet GetList()
		{
			return USysClassTreeSet.Fetch( this.Adapter, false );
		}

		public USysClassTreeSet GetList( bool uncommittedSnapshot )
		{
			return USysClassTreeSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysClassTreeFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
