/*
 * Typed EntitySet of ArtikelLieferantPreiseItem; EntityType reports the item type rather than the
 * set type, matching the item's own EntityType override.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelLieferantPreiseSet process ArtikelLieferantPreise table entries. 
	/// </summary>
	[Serializable]
	public partial class ArtikelLieferantPreiseSet : EntitySet<ArtikelLieferantPreiseItem>
	{
		public ArtikelLieferantPreiseSet()
		{
		}

		public override Type EntityType
		{
			get
			{
				return typeof(ArtikelLieferantPreiseItem);	
			}
		}
	}  // class ArtikelLieferantPreiseSet	
}
