using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity SepaTexte.
	/// </summary>
	public class SepatexteFactory: EntityFactory<SepatexteItem, SepatexteSet>
	{
		/// <summary>
		/// The item calls and the set calls here all run through the adapter given to this
		/// constructor. Each item is keyed by typ, sprache and mandant together. Create, GetItem
		/// and Delete pass the same three values in the same order, so a record made with one tuple
		/// is found and removed only with that tuple. GetList takes just mandant, so it lists every
		/// text of one company, whatever the typ and sprache.
		/// </summary>
		public SepatexteFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty SepatexteItem.
		/// </summary>
		public SepatexteItem Create(short typ, string sprache, short mandant)
		{ return SepatexteItem.Create(this.Adapter, typ, sprache, mandant); }

		/// <summary>
		/// Gets a SepatexteItem from the database.
		/// </summary>
		public SepatexteItem GetItem(short typ, string sprache, short mandant)
		{ return SepatexteItem.Fetch(this.Adapter, typ, sprache, mandant); }

		/// <summary>
		/// Gets a SepatexteItem from the database.
		/// </summary>
		public SepatexteItem GetItem(short typ, string sprache, short mandant, bool uncommittedSnapshot)
		{ return SepatexteItem.Fetch(this.Adapter, typ, sprache, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(short typ, string sprache, short mandant)
		{ return SepatexteItem.Delete(this.Adapter, typ, sprache, mandant); }

    
		/// <summary>
		/// Fetches a set of SepatexteItem from the database.
		/// </summary>
		public SepatexteSet GetList(short mandant)
		{ return SepatexteSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of SepatexteItem from the database.
		/// </summary>
		public SepatexteSet GetList(short mandant, bool uncommittedSnapshot)
		{ return SepatexteSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}
