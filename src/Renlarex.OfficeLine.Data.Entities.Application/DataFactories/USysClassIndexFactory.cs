/*
 * Binds one IEntityAdapter to USysClassIndexItem and USysClassIndexSet access. Every method
 * forwards this.Adapter and its arguments to a static member of the item or set type. Records are
 * keyed by classValue and an int index.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysClassIndexFactory : EntityFactory<USysClassIndexItem, USysClassIndexSet>
	{
		public USysClassIndexFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		public USysClassIndexItem Create( string classValue, int index )
		{
			return USysClassIndexItem.Create( this.Adapter, classValue, index );
		}
		

		/// <summary>
		/// Passes false for uncommittedSnapshot, the same as calling the next overload with false.
		/// </summary>
		public USysClassIndexItem GetItem( string classValue, int index )
		{
			return USysClassIndexItem.Fetch( this.Adapter, classValue, index, false);
		}

		public USysClassIndexItem GetItem( string classValue, int index, bool uncommittedSnapshot )
		{
			return USysClassIndexItem.Fetch( this.Adapter, classValue, index, uncommittedSnapshot );
		}

		/// <summary>
		/// Returns USysClassIndexItem.Delete's result as is.
		/// </summary>
		public bool Delete( string classValue, int index )
		{
			return USysClassIndexItem.Delete( this.Adapter, classValue, index );
		}

		public USysClassIndexSet GetList()
		{
			return USysClassIndexSet.Fetch( this.Adapter, false );
		}

		public USysClassIndexSet GetList( bool uncommittedSnapshot )
		{
			return USysClassIndexSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysClassIndexFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
