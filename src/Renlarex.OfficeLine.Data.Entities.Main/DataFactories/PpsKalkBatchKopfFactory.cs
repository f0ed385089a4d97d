using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsKalkBatchKopfItem"/> and <see cref="PpsKalkBatchKopfSet"/> objects.
	/// </summary>
	public class PpsKalkBatchKopfFactory :
		EntityFactory<PpsKalkBatchKopfItem, PpsKalkBatchKopfSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsKalkBatchKopfFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsKalkBatchKopfItem"/> object but does not persist it to database.
		/// Use <see cref="PpsKalkBatchKopfItem.Save"/> to make it persistent.
		/// </summary>
		public PpsKalkBatchKopfItem Create(int kalkulationsId, short mandant)
		{
			// The batch costing header is keyed by kalkulationsId and mandant, the same id its
			// positions carry.
			return PpsKalkBatchKopfItem.Create(Adapter, kalkulationsId, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsKalkBatchKopfItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsKalkBatchKopfItem GetItem(int kalkulationsId, short mandant)
		{
			// Passes false, so only committed data is read.
			return PpsKalkBatchKopfItem.Fetch(Adapter, kalkulationsId, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsKalkBatchKopfItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkBatchKopfItem GetItem(int kalkulationsId, short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkBatchKopfItem.Fetch(Adapter, kalkulationsId, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(int kalkulationsId, short mandant)
		{
			// Only the header row is named here; positions carrying the same kalkulationsId are
			// handled by their own factory.
			return PpsKalkBatchKopfItem.Delete(Adapter, kalkulationsId, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkBatchKopfSet"/> containing all the records.
		/// </summary>
		public PpsKalkBatchKopfSet GetList(short mandant)
		{
			// Returns all batch costing headers of one mandant.
			return PpsKalkBatchKopfSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsKalkBatchKopfSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkBatchKopfSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkBatchKopfSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}


		#endregion
	}
}
