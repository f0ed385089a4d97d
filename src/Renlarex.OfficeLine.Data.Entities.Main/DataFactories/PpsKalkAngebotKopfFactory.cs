using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsKalkAngebotKopfItem"/> and <see cref="PpsKalkAngebotKopfSet"/> objects.
	/// </summary>
	public class PpsKalkAngebotKopfFactory :
		EntityFactory<PpsKalkAngebotKopfItem, PpsKalkAngebotKopfSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsKalkAngebotKopfFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsKalkAngebotKopfItem"/> object but does not persist it to database.
		/// Use <see cref="PpsKalkAngebotKopfItem.Save"/> to make it persistent.
		/// </summary>
		public PpsKalkAngebotKopfItem Create(int angKalkId, short mandant)
		{
			// The quotation costing header is keyed by angKalkId and mandant; the same angKalkId
			// also keys its positions.
			return PpsKalkAngebotKopfItem.Create(Adapter, angKalkId, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsKalkAngebotKopfItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsKalkAngebotKopfItem GetItem(int angKalkId, short mandant)
		{
			// Passes false, so a header written in an open transaction is not visible here.
			return PpsKalkAngebotKopfItem.Fetch(Adapter, angKalkId, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsKalkAngebotKopfItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkAngebotKopfItem GetItem(int angKalkId, short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkAngebotKopfItem.Fetch(Adapter, angKalkId, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(int angKalkId, short mandant)
		{
			// Only the header row is named here; this call takes no action on positions keyed by
			// the same angKalkId, which are reached through their own factory.
			return PpsKalkAngebotKopfItem.Delete(Adapter, angKalkId, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkAngebotKopfSet"/> containing all the records.
		/// </summary>
		public PpsKalkAngebotKopfSet GetList(short mandant)
		{
			// Returns all quotation costing headers of one mandant.
			return PpsKalkAngebotKopfSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsKalkAngebotKopfSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkAngebotKopfSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkAngebotKopfSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}


		#endregion
	}
}
