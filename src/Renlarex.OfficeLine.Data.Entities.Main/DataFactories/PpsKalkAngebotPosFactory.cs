using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsKalkAngebotPosItem"/> and <see cref="PpsKalkAngebotPosSet"/> objects.
	/// </summary>
	public class PpsKalkAngebotPosFactory :
		EntityFactory<PpsKalkAngebotPosItem, PpsKalkAngebotPosSet>
	{

		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsKalkAngebotPosFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsKalkAngebotPosItem"/> object but does not persist it to database.
		/// Use <see cref="PpsKalkAngebotPosItem.Save"/> to make it persistent.
		/// </summary>
		public PpsKalkAngebotPosItem Create(int angKalkId, int angKalkPosId, short mandant)
		{
			// angKalkId and angKalkPosId are both int and adjacent, so keep their order; a swap
			// compiles and keys the position to the wrong header.
			return PpsKalkAngebotPosItem.Create(Adapter, angKalkId, angKalkPosId, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsKalkAngebotPosItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsKalkAngebotPosItem GetItem(int angKalkId, int angKalkPosId, short mandant)
		{
			// Passes false, so positions not yet committed are not returned.
			return PpsKalkAngebotPosItem.Fetch(Adapter, angKalkId, angKalkPosId, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsKalkAngebotPosItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkAngebotPosItem GetItem(int angKalkId, int angKalkPosId, short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkAngebotPosItem.Fetch(Adapter, angKalkId, angKalkPosId, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(int angKalkId, int angKalkPosId, short mandant)
		{
			// Removes one position; the header and the other positions are not named in this call.
			return PpsKalkAngebotPosItem.Delete(Adapter, angKalkId, angKalkPosId, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkAngebotPosSet"/> containing all the records.
		/// </summary>
		public PpsKalkAngebotPosSet GetList(short mandant)
		{
			// Returns positions of all quotation costings of the mandant, not of a single header.
			return PpsKalkAngebotPosSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsKalkAngebotPosSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkAngebotPosSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkAngebotPosSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		#region List relations containing 1 properties


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkAngebotPosSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkAngebotPosSet GetList(int angKalkId, short mandant, bool uncommittedSnapshot)
		{
			// Leaves out angKalkPosId from the key, so the set holds every position under one
			// header within one mandant.
			return PpsKalkAngebotPosSet.Fetch(Adapter, angKalkId, mandant, uncommittedSnapshot);
		}
		#endregion


		#endregion
	}
}
