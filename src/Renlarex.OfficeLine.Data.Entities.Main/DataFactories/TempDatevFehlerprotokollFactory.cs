/*
 * Offers creation of TempDatevFehlerprotokollItem only: Create takes no key values, passes the
 * inherited Adapter to the item's static Create and returns its result.
 */
using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempDatevFehlerprotokollItem
	/// </summary>
	public class TempDatevFehlerprotokollFactory : EntityFactory<TempDatevFehlerprotokollItem, TempDatevFehlerprotokollSet>
	{
		public TempDatevFehlerprotokollFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempDatevFehlerprotokollItem
		/// </summary>
		public TempDatevFehlerprotokollItem Create()
		{
			return TempDatevFehlerprotokollItem.Create(Adapter);
		}
	}
}
