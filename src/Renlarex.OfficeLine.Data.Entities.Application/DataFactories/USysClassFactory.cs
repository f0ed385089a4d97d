/*
 * Gives adapter-bound instance access to USysClassItem and USysClassSet. Each method passes
 * this.Adapter to the matching static Create, Fetch or Delete. Records are keyed by a single
 * string, classValue.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysClassFactory : EntityFactory<USysClassItem, USysClassSet>
	{
		public USysClassFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		public USysClassItem Create( string classValue )
		{
			return USysClassItem.Create( this.Adapter, classValue );
		}
		

		/// <summary>
		/// Reads with uncommittedSnapshot false.
		/// </summary>
		public USysClassItem GetItem( string classValue )
		{
			return USysClassItem.Fetch( this.Adapter, classValue, false);
		}

		public USysClassItem GetItem( string classValue, bool uncommittedSnapshot )
		{
			return USysClassItem.Fetch( this.Adapter, classValue, uncommittedSnapshot );
		}

		/// <summary>
		/// Returns the bool from USysClassItem.Delete unchanged.
		/// </summary>
		public bool Delete( string classValue )
		{
			return USysClassItem.Delete( this.Adapter, classValue );
		}

		public USysClassSet GetList()
		{
			return USysClassSet.Fetch( this.Adapter, false );
		}

		public USysClassSet GetList( bool uncommittedSnapshot )
		{
			return USysClassSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysClassFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
