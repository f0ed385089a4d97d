/*
 * Binds one IEntityAdapter to USysMessagesItem and USysMessagesSet. Records are keyed by a single
 * int, iD, and each method forwards to a static member with this.Adapter.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysMessagesFactory : EntityFactory<USysMessagesItem, USysMessagesSet>
	{
		public USysMessagesFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		/// <summary>
		/// The key is only the int iD, with no add-in part as in USysNLSMessagesFactory.
		/// </summary>
		public USysMessagesItem Create( int iD )
		{
			return USysMessagesItem.Create( this.Adapter, iD );
		}
		

		/// <summary>
		/// Passes false for uncommittedSnapshot.
		/// </summary>
		public USysMessagesItem GetItem( int iD )
		{
			return USysMessagesItem.Fetch( this.Adapter, iD, false);
		}

		public USysMessagesItem GetItem( int iD, bool uncommittedSnapshot )
		{
			return USysMessagesItem.Fetch( this.Adapter, iD, uncommittedSnapshot );
		}

		/// <summary>
		/// Returns USysMessagesItem.Delete's bool as is.
		/// </summary>
		public bool Delete( int iD )
		{
			return USysMessagesItem.Delete( this.Adapter, iD );
		}

		public USysMessagesSet GetList()
		{
			return USysMessagesSet.Fetch( this.Adapter, false );
		}

		public USysMessagesSet GetList( bool uncommittedSnapshot )
		{
			return USysMessagesSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysMessagesFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
