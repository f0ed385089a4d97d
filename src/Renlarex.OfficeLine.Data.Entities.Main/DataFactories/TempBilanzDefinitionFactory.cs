using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// Typed factory for TempBilanzDefinition records. The key is connID and iD, both ints.
	/// </summary>
	public class TempBilanzDefinitionFactory : EntityFactory<TempBilanzDefinitionItem, TempBilanzDefinitionSet>
	{
		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="adapter"></param>
		public TempBilanzDefinitionFactory(IEntityAdapter adapter) : base(adapter) { }

		/// <summary>
		/// Neuen Eintrag erstellen
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="iD"></param>
		/// <returns></returns>
		public TempBilanzDefinitionItem Create (int connID,int iD)
		{
			// The key order is connID, then iD. Swapping the two ints compiles silently.
			return TempBilanzDefinitionItem.Create(Adapter, connID,iD);
		}

		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="iD"></param>
		/// <returns></returns>		
		public TempBilanzDefinitionItem GetItem(int connID,int iD)
		{
			// This overload always passes false for uncommittedSnapshot.
			return TempBilanzDefinitionItem.Fetch(Adapter, connID,iD, false);
		}
		/// <summary>
		/// Item anhand des Primärschlüssels suchen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="iD"></param>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>		
		public TempBilanzDefinitionItem GetItem(int connID,int iD, bool uncommittedSnapshot)
		{
			// The uncommittedSnapshot flag goes to TempBilanzDefinitionItem.Fetch unchanged.
			return TempBilanzDefinitionItem.Fetch(Adapter, connID,iD, uncommittedSnapshot);
		}


		/// <summary>
		/// Eintrag anhand des Primärschlüssels löschen.
		/// </summary>
		/// <param name="connID"></param>
		/// <param name="iD"></param>
		/// <returns></returns>
		public bool Delete(int connID,int iD)
		{
			// Needs both connID and iD.
			return TempBilanzDefinitionItem.Delete(Adapter, connID,iD);
		}

		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <returns></returns>
		public TempBilanzDefinitionSet GetList()
		{
			// There is no connID filter.
			return TempBilanzDefinitionSet.Fetch(Adapter, false); 
		}
		/// <summary>
		/// Kompletten Inhalt selektieren.
		/// </summary>
		/// <param name="uncommittedSnapshot"></param>
		/// <returns></returns>
		public TempBilanzDefinitionSet GetList(bool uncommittedSnapshot)
		{
			// The same as GetList() but with uncommittedSnapshot passed on.
			return TempBilanzDefinitionSet.Fetch(Adapter, uncommittedSnapshot); 
		}
	}
}
