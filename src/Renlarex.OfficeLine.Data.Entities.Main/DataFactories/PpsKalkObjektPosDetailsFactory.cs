using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsKalkObjektPosDetailsItem"/> and <see cref="PpsKalkObjektPosDetailsSet"/> objects.
	/// </summary>
	public class PpsKalkObjektPosDetailsFactory :
		EntityFactory<PpsKalkObjektPosDetailsItem, PpsKalkObjektPosDetailsSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsKalkObjektPosDetailsFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsKalkObjektPosDetailsItem"/> object but does not persist it to database.
		/// Use <see cref="PpsKalkObjektPosDetailsItem.Save"/> to make it persistent.
		/// </summary>
		public PpsKalkObjektPosDetailsItem Create(int objektId, int objektPosId, int objektPosDetailId, int kalkId, int kalkIndex, short mandant)
		{
			// This is the longest key here: five int ids and mandant; objektPosDetailId sits
			// between objektPosId and kalkId, and a swap among the ints still compiles.
			return PpsKalkObjektPosDetailsItem.Create(Adapter, objektId, objektPosId, objektPosDetailId, kalkId, kalkIndex, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsKalkObjektPosDetailsItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsKalkObjektPosDetailsItem GetItem(int objektId, int objektPosId, int objektPosDetailId, int kalkId, int kalkIndex, short mandant)
		{
			// Passes false, so detail rows of an open transaction are not returned.
			return PpsKalkObjektPosDetailsItem.Fetch(Adapter, objektId, objektPosId, objektPosDetailId, kalkId, kalkIndex, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsKalkObjektPosDetailsItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektPosDetailsItem GetItem(int objektId, int objektPosId, int objektPosDetailId, int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkObjektPosDetailsItem.Fetch(Adapter, objektId, objektPosId, objektPosDetailId, kalkId, kalkIndex, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(int objektId, int objektPosId, int objektPosDetailId, int kalkId, int kalkIndex, short mandant)
		{
			// All six key values must match; otherwise nothing is deleted and false is returned.
			return PpsKalkObjektPosDetailsItem.Delete(Adapter, objektId, objektPosId, objektPosDetailId, kalkId, kalkIndex, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektPosDetailsSet"/> containing all the records.
		/// </summary>
		public PpsKalkObjektPosDetailsSet GetList(short mandant)
		{
			// Returns the details of every object position in the mandant.
			return PpsKalkObjektPosDetailsSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektPosDetailsSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektPosDetailsSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkObjektPosDetailsSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		#region List relations containing 4 properties


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektPosDetailsSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektPosDetailsSet GetList(int objektId, int objektPosId, int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot)
		{
			// Leaves out objektPosDetailId, so the set holds every detail of one object position
			// within one costing and index.
			return PpsKalkObjektPosDetailsSet.Fetch(Adapter, objektId, objektPosId, kalkId, kalkIndex, mandant, uncommittedSnapshot);
		}
		#endregion


		#endregion
	}
}
