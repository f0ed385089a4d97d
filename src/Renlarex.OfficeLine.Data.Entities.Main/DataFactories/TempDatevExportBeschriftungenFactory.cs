/*
 * Offers creation of TempDatevExportBeschriftungenItem only: Create takes no key values and passes
 * the inherited Adapter to the item's static Create. No fetch, delete or list method exists here.
 */
using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempDatevExportBeschriftungenItem
	/// </summary>
	public class TempDatevExportBeschriftungenFactory : EntityFactory<TempDatevExportBeschriftungenItem, TempDatevExportBeschriftungenSet>
	{
		public TempDatevExportBeschriftungenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempDatevExportBeschriftungenItem
		/// </summary>
		public TempDatevExportBeschriftungenItem Create()
		{
			return TempDatevExportBeschriftungenItem.Create(Adapter);
		}
	}
}
