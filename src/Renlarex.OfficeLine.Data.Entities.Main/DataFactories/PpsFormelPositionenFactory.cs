using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsFormelPositionenItem"/> and <see cref="PpsFormelPositionenSet"/> objects.
	/// </summary>
	public class PpsFormelPositionenFactory :
		EntityFactory<PpsFormelPositionenItem, PpsFormelPositionenSet>
	{

		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsFormelPositionenFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsFormelPositionenItem"/> object but does not persist it to database.
		/// Use <see cref="PpsFormelPositionenItem.Save"/> to make it persistent.
		/// </summary>
		public PpsFormelPositionenItem Create(string formelID, short position, short mandant)
		{
			// A position is keyed by formelID, position and mandant; position is a short, so it is
			// limited to the range of that type.
			return PpsFormelPositionenItem.Create(Adapter, formelID, position, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsFormelPositionenItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsFormelPositionenItem GetItem(string formelID, short position, short mandant)
		{
			// Passes false, so uncommitted position rows stay hidden from this read.
			return PpsFormelPositionenItem.Fetch(Adapter, formelID, position, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsFormelPositionenItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsFormelPositionenItem GetItem(string formelID, short position, short mandant, bool uncommittedSnapshot)
		{
			return PpsFormelPositionenItem.Fetch(Adapter, formelID, position, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(string formelID, short position, short mandant)
		{
			// Deletes a single position; other positions of the same formula are left in place.
			return PpsFormelPositionenItem.Delete(Adapter, formelID, position, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsFormelPositionenSet"/> containing all the records.
		/// </summary>
		public PpsFormelPositionenSet GetList(short mandant)
		{
			// Returns the positions of all formulas of the given mandant, not just one formula.
			return PpsFormelPositionenSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsFormelPositionenSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsFormelPositionenSet GetList(short mandant, bool uncommittedSnapshot)
		{
			return PpsFormelPositionenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}

		#region List relations containing 1 properties


		/// <summary>
		/// Fetches and returns <see cref="PpsFormelPositionenSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsFormelPositionenSet GetList(string formelID, short mandant, bool uncommittedSnapshot)
		{
			// Leaves out position from the key, so the set holds every position of one formula
			// within one mandant; use it to gather the lines that belong to a header.
			return PpsFormelPositionenSet.Fetch(Adapter, formelID, mandant, uncommittedSnapshot);
		}
		#endregion


		#endregion
	}
}
