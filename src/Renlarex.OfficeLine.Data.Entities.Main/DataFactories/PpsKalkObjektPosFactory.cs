using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsKalkObjektPosItem"/> and <see cref="PpsKalkObjektPosSet"/> objects.
	/// </summary>
	public class PpsKalkObjektPosFactory :
		EntityFactory<PpsKalkObjektPosItem, PpsKalkObjektPosSet>
	{

		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsKalkObjektPosFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsKalkObjektPosItem"/> object but does not persist it to database.
		/// Use <see cref="PpsKalkObjektPosItem.Save"/> to make it persistent.
		/// </summary>
		public PpsKalkObjektPosItem Create(int objektId, int objektPosId, int kalkId, int kalkIndex, short mandant)
		{
			// The position key is the object header key with objektPosId inserted after objektId;
			// keep this order, as all ids are int.
			return PpsKalkObjektPosItem.Create(Adapter, objektId, objektPosId, kalkId, kalkIndex, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsKalkObjektPosItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsKalkObjektPosItem GetItem(int objektId, int objektPosId, int kalkId, int kalkIndex, short mandant)
		{
			// Passes false, so uncommitted positions are not found.
			return PpsKalkObjektPosItem.Fetch(Adapter, objektId, objektPosId, kalkId, kalkIndex, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsKalkObjektPosItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektPosItem GetItem(int objektId, int objektPosId, int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkObjektPosItem.Fetch(Adapter, objektId, objektPosId, kalkId, kalkIndex, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(int objektId, int objektPosId, int kalkId, int kalkIndex, short mandant)
		{
			// Removes one position; its detail rows are keyed separately and are not named here.
			return PpsKalkObjektPosItem.Delete(Adapter, objektId, objektPosId, kalkId, kalkIndex, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektPosSet"/> containing all the records.
		/// </summary>
		public PpsKalkObjektPosSet GetList(short mandant)
		{
			// Returns the positions of all objects in the mandant.
			return PpsKalkObjektPosSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektPosSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektPosSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkObjektPosSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		#region List relations containing 2 properties


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektPosSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektPosSet GetList(int objektId, int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot)
		{
			// Leaves out objektPosId, so the set holds every position of one object header.
			return PpsKalkObjektPosSet.Fetch(Adapter, objektId, kalkId, kalkIndex, mandant, uncommittedSnapshot);
		}
		#endregion


		#endregion
	}
}
