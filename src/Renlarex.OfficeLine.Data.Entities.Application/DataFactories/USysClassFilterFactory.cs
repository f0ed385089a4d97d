/*
 * Wraps an IEntityAdapter for USysClassFilterItem and USysClassFilterSet. Create, GetItem and
 * Delete take the key pair classValue and index, and GetList takes no key. Every method forwards
 * to a static member with this.Adapter.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysClassFilterFactory : EntityFactory<USysClassFilterItem, USysClassFilterSet>
	{
		public USysClassFilterFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		/// <summary>
		/// index is an int here. The same classValue and index pair identifies the record for
		/// GetItem and Delete.
		/// </summary>
		public USysClassFilterItem Create( string classValue, int index )
		{
			return USysClassFilterItem.Create( this.Adapter, classValue, index );
		}
		

		/// <summary>
		/// Defaults uncommittedSnapshot to false.
		/// </summary>
		public USysClassFilterItem GetItem( string classValue, int index )
		{
			return USysClassFilterItem.Fetch( this.Adapter, classValue, index, false);
		}

		public USysClassFilterItem GetItem( string classValue, int index, bool uncommittedSnapshot )
		{
			return USysClassFilterItem.Fetch( this.Adapter, classValue, index, uncommittedSnapshot );
		}

		public bool Delete( string classValue, int index )
		{
			return USysClassFilterItem.Delete( this.Adapter, classValue, index );
		}

		/// <summary>
		/// Both GetList overloads return the whole set. The parameterless one passes false.
		/// </summary>
		public USysClassFilterSet GetList()
		{
			return USysClassFilterSet.Fetch( this.Adapter, false );
		}

		public USysClassFilterSet GetList( bool uncommittedSnapshot )
		{
			return USysClassFilterSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysClassFilterFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
