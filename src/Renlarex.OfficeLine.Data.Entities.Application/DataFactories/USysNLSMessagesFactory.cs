/*
 * Wraps an IEntityAdapter for USysNLSMessagesItem and USysNLSMessagesSet. Records are keyed by
 * addIn and an int iD, and each method forwards to a static member with this.Adapter.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysNLSMessagesFactory : EntityFactory<USysNLSMessagesItem, USysNLSMessagesSet>
	{
		public USysNLSMessagesFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		public USysNLSMessagesItem Create( string addIn, int iD )
		{
			return USysNLSMessagesItem.Create( this.Adapter, addIn, iD );
		}
		

		/// <summary>
		/// Reads with uncommittedSnapshot false.
		/// </summary>
		public USysNLSMessagesItem GetItem( string addIn, int iD )
		{
			return USysNLSMessagesItem.Fetch( this.Adapter, addIn, iD, false);
		}

		public USysNLSMessagesItem GetItem( string addIn, int iD, bool uncommittedSnapshot )
		{
			return USysNLSMessagesItem.Fetch( this.Adapter, addIn, iD, uncommittedSnapshot );
		}

		/// <summary>
		/// Returns the bool from USysNLSMessagesItem.Delete without change.
		/// </summary>
		public bool Delete( string addIn, int iD )
		{
			return USysNLSMessagesItem.Delete( this.Adapter, addIn, iD );
		}

		/// <summary>
		/// The parameterless overload passes false.
		/// </summary>
		public USysNLSMessagesSet GetList()
		{
			return USysNLSMessagesSet.Fetch( this.Adapter, false );
		}

		public USysNLSMessagesSet GetList( bool uncommittedSnapshot )
		{
			return USysNLSMessagesSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysNLSMessagesFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
