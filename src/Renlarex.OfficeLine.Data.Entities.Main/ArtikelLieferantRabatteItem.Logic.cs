/*
 * Overrides UpdateConstrainedData with an empty body that skips the base, so a child entity passed
 * in leaves this item unchanged.
 */
using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class ArtikelLieferantRabatteItem
	{
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
