using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity SMLClassAuspraegungen.
	/// </summary>
	public class SMLClassAuspraegungenFactory: EntityFactory<SMLClassAuspraegungenItem, SMLClassAuspraegungenSet>
	{
		/// <summary>
		/// An item is addressed by seven values: classValue, klasse, mandant, merkmal, merkmalID,
		/// zuordnung and auspraegungId. Create, GetItem and Delete pass them in this same order,
		/// and here mandant comes third. The other SML factories place mandant at other positions,
		/// so a call copied from a sibling factory can put values in the wrong slots. Two short or
		/// int arguments swapped this way still compile. GetList narrows only by mandant.
		/// </summary>
		public SMLClassAuspraegungenFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty SMLClassAuspraegungenItem.
		/// </summary>
		public SMLClassAuspraegungenItem Create(string classValue, string klasse, short mandant, string merkmal, int merkmalID, string zuordnung, int auspraegungId)
		{ return SMLClassAuspraegungenItem.Create(this.Adapter, classValue, klasse, mandant, merkmal, merkmalID, zuordnung, auspraegungId); }

		/// <summary>
		/// Gets a SMLClassAuspraegungenItem from the database.
		/// </summary>
		public SMLClassAuspraegungenItem GetItem(string classValue, string klasse, short mandant, string merkmal, int merkmalID, string zuordnung, int auspraegungId)
		{ return SMLClassAuspraegungenItem.Fetch(this.Adapter, classValue, klasse, mandant, merkmal, merkmalID, zuordnung, auspraegungId); }

		/// <summary>
		/// Gets a SMLClassAuspraegungenItem from the database.
		/// </summary>
		public SMLClassAuspraegungenItem GetItem(string classValue, string klasse, short mandant, string merkmal, int merkmalID, string zuordnung, int auspraegungId, bool uncommittedSnapshot)
		{ return SMLClassAuspraegungenItem.Fetch(this.Adapter, classValue, klasse, mandant, merkmal, merkmalID, zuordnung, auspraegungId, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(string classValue, string klasse, short mandant, string merkmal, int merkmalID, string zuordnung, int auspraegungId)
		{ return SMLClassAuspraegungenItem.Delete(this.Adapter, classValue, klasse, mandant, merkmal, merkmalID, zuordnung, auspraegungId); }

    
		/// <summary>
		/// Fetches a set of SMLClassAuspraegungenItem from the database.
		/// </summary>
		public SMLClassAuspraegungenSet GetList(short mandant)
		{ return SMLClassAuspraegungenSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of SMLClassAuspraegungenItem from the database.
		/// </summary>
		public SMLClassAuspraegungenSet GetList(short mandant, bool uncommittedSnapshot)
		{ return SMLClassAuspraegungenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}
