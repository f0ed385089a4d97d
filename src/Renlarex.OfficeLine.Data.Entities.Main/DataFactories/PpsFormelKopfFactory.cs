using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsFormelKopfItem"/> and <see cref="PpsFormelKopfSet"/> objects.
	/// </summary>
	public class PpsFormelKopfFactory :
		EntityFactory<PpsFormelKopfItem, PpsFormelKopfSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsFormelKopfFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsFormelKopfItem"/> object but does not persist it to database.
		/// Use <see cref="PpsFormelKopfItem.Save"/> to make it persistent.
		/// </summary>
		public PpsFormelKopfItem Create(string formelID, short mandant)
		{
			// The record is keyed by the formelID string together with mandant, so the same
			// formelID can exist once per company.
			return PpsFormelKopfItem.Create(Adapter, formelID, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsFormelKopfItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsFormelKopfItem GetItem(string formelID, short mandant)
		{
			// Passes false, so a formula header created but not yet committed in an open
			// transaction is not found here.
			return PpsFormelKopfItem.Fetch(Adapter, formelID, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsFormelKopfItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsFormelKopfItem GetItem(string formelID, short mandant, bool uncommittedSnapshot)
		{
			return PpsFormelKopfItem.Fetch(Adapter, formelID, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(string formelID, short mandant)
		{
			// Only the header row for formelID and mandant is named here; this call takes no
			// action on positions, which have their own factory and key.
			return PpsFormelKopfItem.Delete(Adapter, formelID, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsFormelKopfSet"/> containing all the records.
		/// </summary>
		public PpsFormelKopfSet GetList(short mandant)
		{
			// Returns all formula headers of one mandant only.
			return PpsFormelKopfSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsFormelKopfSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsFormelKopfSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsFormelKopfSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}


		#endregion
	}
}
