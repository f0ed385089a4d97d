using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for Suchbaum records. The key is name, index and mandant.
	/// </summary>
	public class SuchbaumFactory : EntityFactory<SuchbaumItem, SuchbaumSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public SuchbaumFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="name"></param>
		/// <param name="index"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public SuchbaumItem Create (string name,int index,short mandant)
		{
			// The key order is name (string), index (int), mandant (short).
			return SuchbaumItem.Create(Adapter, name,index,mandant);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="name"></param>
		/// <param name="index"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>		
		public SuchbaumItem GetItem(string name,int index,short mandant)
		{
			// This overload always passes false for uncommittedSnapshot.
			return SuchbaumItem.Fetch(Adapter, name,index,mandant, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="name"></param>
		/// <param name="index"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public SuchbaumItem GetItem(string name,int index,short mandant, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag goes to SuchbaumItem.Fetch unchanged.
			return SuchbaumItem.Fetch(Adapter, name,index,mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="name"></param>
		/// <param name="index"></param>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public bool Delete(string name,int index,short mandant)
		{
			// Returns the bool from SuchbaumItem.Delete without any check of its own.
			return SuchbaumItem.Delete(Adapter, name,index,mandant);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <returns></returns>
		public SuchbaumSet GetList(short mandant)
		{
			// Filters only by mandant, so the set holds every name and index of that company.
			return SuchbaumSet.Fetch(Adapter, mandant, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public SuchbaumSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// The same as GetList(mandant) but with uncommittedSnapshot passed on.
			return SuchbaumSet.Fetch(Adapter, mandant, uncommittedSnapshot); 
		}
	}
}
