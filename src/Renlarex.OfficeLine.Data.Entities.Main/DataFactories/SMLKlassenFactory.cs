using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity SMLKlassen.
	/// </summary>
	public class SMLKlassenFactory: EntityFactory<SMLKlassenItem, SMLKlassenSet>
	{
		/// <summary>
		/// A class item is keyed by classValue, klasse and mandant, in that order, for Create,
		/// GetItem and Delete alike. GetList takes only mandant, so it returns every class of one
		/// company. The uncommittedSnapshot overloads pass the flag through unchanged to the item
		/// and set Fetch methods.
		/// </summary>
		public SMLKlassenFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty SMLKlassenItem.
		/// </summary>
		public SMLKlassenItem Create(string classValue, string klasse, short mandant)
		{ return SMLKlassenItem.Create(this.Adapter, classValue, klasse, mandant); }

		/// <summary>
		/// Gets a SMLKlassenItem from the database.
		/// </summary>
		public SMLKlassenItem GetItem(string classValue, string klasse, short mandant)
		{ return SMLKlassenItem.Fetch(this.Adapter, classValue, klasse, mandant); }

		/// <summary>
		/// Gets a SMLKlassenItem from the database.
		/// </summary>
		public SMLKlassenItem GetItem(string classValue, string klasse, short mandant, bool uncommittedSnapshot)
		{ return SMLKlassenItem.Fetch(this.Adapter, classValue, klasse, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(string classValue, string klasse, short mandant)
		{ return SMLKlassenItem.Delete(this.Adapter, classValue, klasse, mandant); }

    
		/// <summary>
		/// Fetches a set of SMLKlassenItem from the database.
		/// </summary>
		public SMLKlassenSet GetList(short mandant)
		{ return SMLKlassenSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of SMLKlassenItem from the database.
		/// </summary>
		public SMLKlassenSet GetList(short mandant, bool uncommittedSnapshot)
		{ return SMLKlassenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}
