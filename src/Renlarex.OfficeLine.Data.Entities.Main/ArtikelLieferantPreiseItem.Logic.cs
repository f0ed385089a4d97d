/*
 * Overrides UpdateConstrainedData with an empty body and no call to the base, so passing in a
 * child entity changes nothing here.
 */
using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class ArtikelLieferantPreiseItem
	{
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
