using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsKalkObjektSchemaItem"/> and <see cref="PpsKalkObjektSchemaSet"/> objects.
	/// </summary>
	public class PpsKalkObjektSchemaFactory :
		EntityFactory<PpsKalkObjektSchemaItem, PpsKalkObjektSchemaSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsKalkObjektSchemaFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsKalkObjektSchemaItem"/> object but does not persist it to database.
		/// Use <see cref="PpsKalkObjektSchemaItem.Save"/> to make it persistent.
		/// </summary>
		public PpsKalkObjektSchemaItem Create(int kalkId, int kalkIndex, int schemaPosId, short mandant)
		{
			// The schema line is keyed by kalkId, kalkIndex and schemaPosId; there is no objektId,
			// so it is not tied to one object.
			return PpsKalkObjektSchemaItem.Create(Adapter, kalkId, kalkIndex, schemaPosId, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsKalkObjektSchemaItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsKalkObjektSchemaItem GetItem(int kalkId, int kalkIndex, int schemaPosId, short mandant)
		{
			// Passes false, so only committed schema lines are read.
			return PpsKalkObjektSchemaItem.Fetch(Adapter, kalkId, kalkIndex, schemaPosId, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsKalkObjektSchemaItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektSchemaItem GetItem(int kalkId, int kalkIndex, int schemaPosId, short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkObjektSchemaItem.Fetch(Adapter, kalkId, kalkIndex, schemaPosId, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(int kalkId, int kalkIndex, int schemaPosId, short mandant)
		{
			// Returns false when no schema line matches the four key values.
			return PpsKalkObjektSchemaItem.Delete(Adapter, kalkId, kalkIndex, schemaPosId, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektSchemaSet"/> containing all the records.
		/// </summary>
		public PpsKalkObjektSchemaSet GetList(short mandant)
		{
			// Returns schema lines of every costing in the mandant.
			return PpsKalkObjektSchemaSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektSchemaSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektSchemaSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsKalkObjektSchemaSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		#region List relations containing 2 properties


		/// <summary>
		/// Fetches and returns <see cref="PpsKalkObjektSchemaSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsKalkObjektSchemaSet GetList(int kalkId, int kalkIndex, short mandant, bool uncommittedSnapshot)
		{
			// Leaves out schemaPosId, so the set holds the whole schema of one costing and index.
			return PpsKalkObjektSchemaSet.Fetch(Adapter, kalkId, kalkIndex, mandant, uncommittedSnapshot);
		}
		#endregion


		#endregion
	}
}
