/*
 * Binds one IEntityAdapter to USysNLSReportsItem and USysNLSReportsSet access. Every method
 * forwards this.Adapter and its arguments to a static member. Records are keyed by the strings
 * report, control and property.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysNLSReportsFactory : EntityFactory<USysNLSReportsItem, USysNLSReportsSet>
	{
		public USysNLSReportsFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		/// <summary>
		/// Key parts go through in the order report, control, property. The same order is needed
		/// for GetItem and Delete.
		/// </summary>
		public USysNLSReportsItem Create( string report, string control, string property )
		{
			return USysNLSReportsItem.Create( this.Adapter, report, control, property );
		}
		

		/// <summary>
		/// Defaults uncommittedSnapshot to false.
		/// </summary>
		public USysNLSReportsItem GetItem( string report, string control, string property )
		{
			return USysNLSReportsItem.Fetch( this.Adapter, report, control, property, false);
		}

		public USysNLSReportsItem GetItem( string report, string control, string property, bool uncommittedSnapshot )
		{
			return USysNLSReportsItem.Fetch( this.Adapter, report, control, property, uncommittedSnapshot );
		}

		/// <summary>
		/// Gives back USysNLSReportsItem.Delete's result.
		/// </summary>
		public bool Delete( string report, string control, string property )
		{
			return USysNLSReportsItem.Delete( this.Adapter, report, control, property );
		}

		public USysNLSReportsSet GetList()
		{
			return USysNLSReportsSet.Fetch( this.Adapter, false );
		}

		public USysNLSReportsSet GetList( bool uncommittedSnapshot )
		{
			return USysNLSReportsSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysNLSReportsFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
