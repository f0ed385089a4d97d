using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsKalkBatchPositionenItem"/> and <see cref="PpsKalkBatchPositionenSet"/> objects.
	/// </summary>
	public class PpsKalkBatchPositionenFactory :
		EntityFactory<PpsKalkBatchPositionenItem, PpsKalkBatchPositionenSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsKalkBatchPositionenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsKalkBatchPositionenItem"/> object but does not persist it to database.
		/// Use <see cref="PpsKalkBatchPositionenItem.Save"/> to make it persistent.
		/// </summary>
		public PpsKalkBatchPositionenItem Create(int kalkulationsId, string ressourcenliste, short variante, short mandant, int auspraegungID)
		{
			// Unlike the other factories, mandant is not the last key part here; auspraegungID
			// follows it, so both int ids must be passed exactly in this order.
			return PpsKalkBatchPositionenItem.Create(Adapter, kalkulationsId, ressourcenliste, variante, mandant, auspraegungID);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsKalkBatchPositionenItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsKalkBatchPositionenItem GetItem(int kalkulationsId, string ressourcenliste, short variante, short mandant, int auspraegungID)
		{
			// Passes false, so positions written in an open transaction are not seen.
			return PpsKalkBatchPositionenItem.Fetch(Adapter, kalkulationsId, ressourcenliste, variante, mandant, auspraegungID, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsKalkBatchPositionenItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkBatchPositionenItem GetItem(int kalkulationsId, string ressourcenliste, short variante, short mandant, int auspraegungID, bool uncommittedSnapshot)
		{
			return PpsKalkBatchPositionenItem.Fetch(Adapter, kalkulationsId, ressourcenliste, variante, mandant, auspraegungID, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(int kalkulationsId, string ressourcenliste, short variante, short mandant, int auspraegungID)
		{
			// All five key values must match, including ressourcenliste, variante and
			// auspraegungID; otherwise the result is false.
			return PpsKalkBatchPositionenItem.Delete(Adapter, kalkulationsId, ressourcenliste, variante, mandant, auspraegungID);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkBatchPositionenSet"/> containing all the records.
		/// </summary>
		public PpsKalkBatchPositionenSet GetList(short mandant)
		{
			// Returns positions of every batch costing of the mandant.
			return PpsKalkBatchPositionenSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsKalkBatchPositionenSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkBatchPositionenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkBatchPositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		#region List relations containing 2 properties


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkBatchPositionenSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkBatchPositionenSet GetList(int kalkulationsId, short mandant, bool uncommittedSnapshot)
		{
			// Filters only by kalkulationsId and mandant, so the set holds every resource list,
			// variant and characteristic of that costing.
			return PpsKalkBatchPositionenSet.Fetch(Adapter, kalkulationsId, mandant, uncommittedSnapshot);
		}
		#endregion


		#endregion
	}
}
