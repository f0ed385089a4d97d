/*
 * Typed EntitySet of ArtikelLieferantRabatteItem; EntityType returns the item type, matching the
 * item's own override, rather than the set type.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelLieferantRabatteSet process ArtikelLieferantRabatte table entries. 
	/// </summary>
	[Serializable]
	public partial class ArtikelLieferantRabatteSet : EntitySet<ArtikelLieferantRabatteItem>
	{
		public ArtikelLieferantRabatteSet()
		{
		}

		public override Type EntityType
		{
			get
			{
				return typeof(ArtikelLieferantRabatteItem);	
			}
		}
	}  // class ArtikelLieferantRabatteSet	
}
