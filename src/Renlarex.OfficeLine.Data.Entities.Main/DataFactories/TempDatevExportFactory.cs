/*
 * Offers only Create, which passes the inherited Adapter to TempDatevExportItem.Create and takes
 * no key values; no read or delete path exists here.
 */
using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempDatevExportItem
	/// </summary>
	public class TempDatevExportFactory : EntityFactory<TempDatevExportItem, TempDatevExportSet>
	{
		public TempDatevExportFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempDatevExportItem
		/// </summary>
		public TempDatevExportItem Create()
		{
			return TempDatevExportItem.Create(Adapter);
		}
	}
}
