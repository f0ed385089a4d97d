using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsFfUpdateprotokollItem"/> and <see cref="PpsFfUpdateprotokollSet"/> objects.
	/// </summary>
	public class PpsFfUpdateprotokollFactory :
		EntityFactory<PpsFfUpdateprotokollItem, PpsFfUpdateprotokollSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsFfUpdateprotokollFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsFfUpdateprotokollItem"/> object but does not persist it to database.
		/// Use <see cref="PpsFfUpdateprotokollItem.Save"/> to make it persistent.
		/// </summary>
		public PpsFfUpdateprotokollItem Create(short mandant)
		{
			// Only mandant is passed in; protokollId, the other key part used by GetItem and
			// Delete, is not a parameter here, so the caller cannot choose it at creation.
			return PpsFfUpdateprotokollItem.Create(Adapter, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsFfUpdateprotokollItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsFfUpdateprotokollItem GetItem(short mandant, int protokollId)
		{
			// Unlike most factories here, mandant comes first in the key and protokollId second;
			// both are different types, so a swap fails to compile.
			return PpsFfUpdateprotokollItem.Fetch(Adapter, mandant, protokollId, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsFfUpdateprotokollItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsFfUpdateprotokollItem GetItem(short mandant, int protokollId, bool uncommittedSnapshot)
		{
			return PpsFfUpdateprotokollItem.Fetch(Adapter, mandant, protokollId, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(short mandant, int protokollId)
		{
			// Returns false when no log entry with this mandant and protokollId exists.
			return PpsFfUpdateprotokollItem.Delete(Adapter, mandant, protokollId);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsFfUpdateprotokollSet"/> containing all the records.
		/// </summary>
		public PpsFfUpdateprotokollSet GetList(short mandant)
		{
			// Lists every log entry of one mandant; there is no filter beyond the company.
			return PpsFfUpdateprotokollSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsFfUpdateprotokollSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsFfUpdateprotokollSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Passing true for uncommittedSnapshot can expose log rows that are not yet committed.
			return PpsFfUpdateprotokollSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}


		#endregion
	}
}
