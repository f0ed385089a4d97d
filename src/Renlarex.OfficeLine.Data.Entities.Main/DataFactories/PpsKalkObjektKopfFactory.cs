using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsKalkObjektKopfItem"/> and <see cref="PpsKalkObjektKopfSet"/> objects.
	/// </summary>
	public class PpsKalkObjektKopfFactory :
		EntityFactory<PpsKalkObjektKopfItem, PpsKalkObjektKopfSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsKalkObjektKopfFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsKalkObjektKopfItem"/> object but does not persist it to database.
		/// Use <see cref="PpsKalkObjektKopfItem.Save"/> to make it persistent.
		/// </summary>
		public PpsKalkObjektKopfItem Create(int objektId, int kalkId, int kalkIndex, short mandant)
		{
			// objektId, kalkId and kalkIndex are all int; their order must match the item class,
			// as a swap compiles but keys a different header.
			return PpsKalkObjektKopfItem.Create(Adapter, objektId, kalkId, kalkIndex, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsKalkObjektKopfItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsKalkObjektKopfItem GetItem(int objektId, int kalkId, int kalkIndex, short mandant)
		{
			// Passes false, so only committed headers are found.
			return PpsKalkObjektKopfItem.Fetch(Adapter, objektId, kalkId, kalkIndex, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsKalkObjektKopfItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektKopfItem GetItem(int objektId, int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkObjektKopfItem.Fetch(Adapter, objektId, kalkId, kalkIndex, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(int objektId, int kalkId, int kalkIndex, short mandant)
		{
			// Returns false when no header matches all four key values.
			return PpsKalkObjektKopfItem.Delete(Adapter, objektId, kalkId, kalkIndex, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektKopfSet"/> containing all the records.
		/// </summary>
		public PpsKalkObjektKopfSet GetList(short mandant)
		{
			// Returns the object headers of every costing of the mandant.
			return PpsKalkObjektKopfSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektKopfSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektKopfSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkObjektKopfSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		#region List relations containing 2 properties


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektKopfSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektKopfSet GetList(int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot)
		{
			// Leaves out objektId, so the set holds all object headers of one costing and index
			// within the mandant.
			return PpsKalkObjektKopfSet.Fetch(Adapter, kalkId, kalkIndex, mandant, uncommittedSnapshot);
		}
		#endregion


		#endregion
	}
}
