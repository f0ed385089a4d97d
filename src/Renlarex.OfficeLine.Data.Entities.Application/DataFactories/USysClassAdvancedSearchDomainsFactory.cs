/*
 * Wraps one IEntityAdapter so callers can create, fetch, delete and list
 * USysClassAdvancedSearchDomainsItem records. Each call forwards the adapter and arguments to a
 * static member of USysClassAdvancedSearchDomainsItem or USysClassAdvancedSearchDomainsSet.
 * Records are keyed by two strings, classValue and domainName.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysClassAdvancedSearchDomainsFactory : EntityFactory<USysClassAdvancedSearchDomainsItem, USysClassAdvancedSearchDomainsSet>
	{
		public USysClassAdvancedSearchDomainsFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		public USysClassAdvancedSearchDomainsItem Create( string classValue, string domainName )
		{
			return USysClassAdvancedSearchDomainsItem.Create( this.Adapter, classValue, domainName );
		}
		

		/// <summary>
		/// Uses false for uncommittedSnapshot, matching the overload below when it is called with
		/// false.
		/// </summary>
		public USysClassAdvancedSearchDomainsItem GetItem( string classValue, string domainName )
		{
			return USysClassAdvancedSearchDomainsItem.Fetch( this.Adapter, classValue, domainName, false);
		}

		public USysClassAdvancedSearchDomainsItem GetItem( string classValue, string domainName, bool uncommittedSnapshot )
		{
			return USysClassAdvancedSearchDomainsItem.Fetch( this.Adapter, classValue, domainName, uncommittedSnapshot );
		}

		/// <summary>
		/// The result is whatever USysClassAdvancedSearchDomainsItem.Delete returns for this key
		/// pair.
		/// </summary>
		public bool Delete( string classValue, string domainName )
		{
			return USysClassAdvancedSearchDomainsItem.Delete( this.Adapter, classValue, domainName );
		}

		/// <summary>
		/// Lists with uncommittedSnapshot false.
		/// </summary>
		public USysClassAdvancedSearchDomainsSet GetList()
		{
			return USysClassAdvancedSearchDomainsSet.Fetch( this.Adapter, false );
		}

		public USysClassAdvancedSearchDomainsSet GetList( bool uncommittedSnapshot )
		{
			return USysClassAdvancedSearchDomainsSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysClassAdvancedSearchDomainsFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
