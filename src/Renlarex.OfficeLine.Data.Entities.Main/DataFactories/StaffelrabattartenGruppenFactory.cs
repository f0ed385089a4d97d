using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity StaffelrabattartenGruppen.
	/// </summary>
	public class StaffelrabattartenGruppenFactory: EntityFactory<StaffelrabattartenGruppenItem, StaffelrabattartenGruppenSet>
	{
		/// <summary>
		/// A group row is keyed by rabattID, gruppe, typ and mandant, and here typ is an int.
		/// Besides the GetList overloads per company, a third overload narrows the list to one
		/// rabattID. That overload has no form without uncommittedSnapshot, so every caller must
		/// choose the flag. Calling it with rabattID returns only the groups of that one discount
		/// type.
		/// </summary>
		public StaffelrabattartenGruppenFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty StaffelrabattartenGruppenItem.
		/// </summary>
		public StaffelrabattartenGruppenItem Create(int rabattID, string gruppe, int typ, short mandant)
		{ return StaffelrabattartenGruppenItem.Create(this.Adapter, rabattID, gruppe, typ, mandant); }

		/// <summary>
		/// Gets a StaffelrabattartenGruppenItem from the database.
		/// </summary>
		public StaffelrabattartenGruppenItem GetItem(int rabattID, string gruppe, int typ, short mandant)
		{ return StaffelrabattartenGruppenItem.Fetch(this.Adapter, rabattID, gruppe, typ, mandant); }

		/// <summary>
		/// Gets a StaffelrabattartenGruppenItem from the database.
		/// </summary>
		public StaffelrabattartenGruppenItem GetItem(int rabattID, string gruppe, int typ, short mandant, bool uncommittedSnapshot)
		{ return StaffelrabattartenGruppenItem.Fetch(this.Adapter, rabattID, gruppe, typ, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(int rabattID, string gruppe, int typ, short mandant)
		{ return StaffelrabattartenGruppenItem.Delete(this.Adapter, rabattID, gruppe, typ, mandant); }

    
		/// <summary>
		/// Fetches a set of StaffelrabattartenGruppenItem from the database.
		/// </summary>
		public StaffelrabattartenGruppenSet GetList(short mandant)
		{ return StaffelrabattartenGruppenSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of StaffelrabattartenGruppenItem from the database.
		/// </summary>
		public StaffelrabattartenGruppenSet GetList(short mandant, bool uncommittedSnapshot)
		{ return StaffelrabattartenGruppenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


    
		/// <summary>
		/// Fetches a set of StaffelrabattartenGruppenItem from the database.
		/// </summary>
		public StaffelrabattartenGruppenSet GetList(int rabattID, short mandant, bool uncommittedSnapshot)
		{ return StaffelrabattartenGruppenSet.Fetch(this.Adapter, rabattID, mandant, uncommittedSnapshot); }

	}
}
