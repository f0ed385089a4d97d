/*
 * Binds one IEntityAdapter to USysExcelExportItem and USysExcelExportSet access. Each method
 * forwards this.Adapter and its arguments to a static member of those types. Records are keyed by
 * reportName plus two shorts, reportMode and fieldID.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application.DataFactories
{
	public class USysExcelExportFactory : EntityFactory<USysExcelExportItem, USysExcelExportSet>
	{
		public USysExcelExportFactory(IEntityAdapter adapter)
			: base( adapter )
		{ 
		
		}

		/// <summary>
		/// reportMode and fieldID are shorts, so both must fit in −32768 to 32767.
		/// </summary>
		public USysExcelExportItem Create( string reportName, short reportMode, short fieldID )
		{
			return USysExcelExportItem.Create( this.Adapter, reportName, reportMode, fieldID );
		}
		

		/// <summary>
		/// Defaults uncommittedSnapshot to false.
		/// </summary>
		public USysExcelExportItem GetItem( string reportName, short reportMode, short fieldID )
		{
			return USysExcelExportItem.Fetch( this.Adapter, reportName, reportMode, fieldID, false);
		}

		public USysExcelExportItem GetItem( string reportName, short reportMode, short fieldID, bool uncommittedSnapshot )
		{
			return USysExcelExportItem.Fetch( this.Adapter, reportName, reportMode, fieldID, uncommittedSnapshot );
		}

		/// <summary>
		/// Passes on the bool from USysExcelExportItem.Delete.
		/// </summary>
		public bool Delete( string reportName, short reportMode, short fieldID )
		{
			return USysExcelExportItem.Delete( this.Adapter, reportName, reportMode, fieldID );
		}

		public USysExcelExportSet GetList()
		{
			return USysExcelExportSet.Fetch( this.Adapter, false );
		}

		public USysExcelExportSet GetList( bool uncommittedSnapshot )
		{
			return USysExcelExportSet.Fetch( this.Adapter, uncommittedSnapshot );
		}
	} // Class: USysExcelExportFactory
} // Namespace: Renlarex.OfficeLine.Data.Entities.Application.DataFactories
