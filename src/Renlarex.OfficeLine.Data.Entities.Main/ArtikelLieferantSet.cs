using System;

using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelLieferantSet process ArtikelLieferant table entries. 
	/// </summary>
	[Serializable]
	public partial class ArtikelLieferantSet : EntitySet<ArtikelLieferantItem>
	{
		public ArtikelLieferantSet()
		{
		}

		/// <summary>
		/// Items of this set are ArtikelLieferantItem, whose code lies outside these files.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(ArtikelLieferantItem);	
			}
		}
	}  // class ArtikelLieferantSet	
}
