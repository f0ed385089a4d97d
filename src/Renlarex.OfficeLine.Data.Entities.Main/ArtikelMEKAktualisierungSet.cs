/*
 * Typed EntitySet of ArtikelMEKAktualisierungItem; EntityType reports the item type, as the item's
 * own override does, rather than the set type.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelMEKAktualisierungSet process ArtikelMEKAktualisierung table entries. 
	/// </summary>
	[Serializable]
	public partial class ArtikelMEKAktualisierungSet : EntitySet<ArtikelMEKAktualisierungItem>
	{
		public ArtikelMEKAktualisierungSet()
		{
		}

		public override Type EntityType
		{
			get
			{
				return typeof(ArtikelMEKAktualisierungItem);	
			}
		}
	}  // class ArtikelMEKAktualisierungSet	
}
