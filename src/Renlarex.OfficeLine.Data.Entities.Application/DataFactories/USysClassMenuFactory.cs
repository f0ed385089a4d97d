/*
 * Lets holders of one IEntityAdapter create, fetch, delete and list USysClassMenuItem records.
 * Each method forwards to a static member of USysClassMenuItem or USysClassMenuSet together with
 * this.Adapter.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysClassMenuFactory : EntityFactory<USysClassMenuItem, USysClassMenuSet>
	{
		public USysClassMenuFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		/// <summary>
		/// Unlike the filter, index and tree factories, index here is a short, so values must lie
		/// in −32768 to 32767.
		/// </summary>
		public USysClassMenuItem Create( string classValue, short index )
		{
			return USysClassMenuItem.Create( this.Adapter, classValue, index );
		}
		

		/// <summary>
		/// uncommittedSnapshot is fixed to false.
		/// </summary>
		public USysClassMenuItem GetItem( string classValue, short index )
		{
			return USysClassMenuItem.Fetch( this.Adapter, classValue, index, false);
		}

		public USysClassMenuItem GetItem( string classValue, short index, bool uncommittedSnapshot )
		{
			return USysClassMenuItem.Fetch( this.Adapter, classValue, index, uncommittedSnapshot );
		}

		/// <summary>
		/// Gives back the bool from USysClassMenuItem.Delete.
		/// </summary>
		public bool Delete( string classValue, short index )
		{
			return USysClassMenuItem.Delete( this.Adapter, classValue, index );
		}

		public USysClassMenuSet GetList()
		{
			return USysClassMenuSet.Fetch( this.Adapter, false );
		}

		public USysClassMenuSet GetList( bool uncommittedSnapshot )
		{
			return USysClassMenuSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysClassMenuFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
