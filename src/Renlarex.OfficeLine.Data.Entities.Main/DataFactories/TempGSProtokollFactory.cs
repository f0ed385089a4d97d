/*
 * Offers creation only: Create passes the inherited Adapter to TempGSProtokollItem.Create and
 * returns the result, with no fetch, delete or list members.
 */
using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempGSProtokollItem
	/// </summary>
	public class TempGSProtokollFactory : EntityFactory<TempGSProtokollItem, TempGSProtokollSet>
	{
		public TempGSProtokollFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempGSProtokollItem
		/// </summary>
		public TempGSProtokollItem Create()
		{
			return TempGSProtokollItem.Create(Adapter);
		}
	}
}
