/*
 * Overrides UpdateConstrainedData with an empty body that does not call the base, so no child
 * entity affects this item.
 */
using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class ArtikelMEKAktualisierungItem
	{
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
