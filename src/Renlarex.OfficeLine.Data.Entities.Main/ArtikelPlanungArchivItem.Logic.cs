/*
 * Overrides UpdateConstrainedData with an empty body that skips the base, so a child entity passed
 * in causes no change.
 */
using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class ArtikelPlanungArchivItem
	{
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
