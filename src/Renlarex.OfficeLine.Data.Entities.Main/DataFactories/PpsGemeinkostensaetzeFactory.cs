using System;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{


	/// <summary>
	/// Represents a factory of <see cref="PpsGemeinkostensaetzeItem"/> and <see cref="PpsGemeinkostensaetzeSet"/> objects.
	/// </summary>
	public class PpsGemeinkostensaetzeFactory :
		EntityFactory<PpsGemeinkostensaetzeItem, PpsGemeinkostensaetzeSet>
	{
	
		/// <param name="adapter">Inject object implementing <see cref="IEntityAdapter" /> interface</param>
		public PpsGemeinkostensaetzeFactory(IEntityAdapter adapter) : base(adapter)
		{
		}
	
		#region Object related methods


		/// <summary>
		/// Creates a new instance of <see cref="PpsGemeinkostensaetzeItem"/> object but does not persist it to database.
		/// Use <see cref="PpsGemeinkostensaetzeItem.Save"/> to make it persistent.
		/// </summary>
		public PpsGemeinkostensaetzeItem Create(string gemeinkostenID, short mandant)
		{
			// The overhead rate is keyed by gemeinkostenID and mandant, so each company keeps its
			// own rates under the same id.
			return PpsGemeinkostensaetzeItem.Create(Adapter, gemeinkostenID, mandant);
		}


		/// <summary>
		/// Fetches object representation and returns an instance of <see cref="PpsGemeinkostensaetzeItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		public PpsGemeinkostensaetzeItem GetItem(string gemeinkostenID, short mandant)
		{
			// Passes false, so a rate changed in an open transaction is read in its last committed
			// state.
			return PpsGemeinkostensaetzeItem.Fetch(Adapter, gemeinkostenID, mandant, false);
		}


		/// <summary>
		/// Fetches and returns an instance of <see cref="PpsGemeinkostensaetzeItem"/>. Returns <c>null</c> if the object does not exist.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsGemeinkostensaetzeItem GetItem(string gemeinkostenID, short mandant, bool uncommittedSnapshot)
		{
			return PpsGemeinkostensaetzeItem.Fetch(Adapter, gemeinkostenID, mandant, uncommittedSnapshot);
		}


		/// <summary>
		/// Deletes represented object in the database.
		/// </summary>
		/// <remarks>Returns <c>true</c> if a corresponding record has been deleted, <c>false</c> otherwise.</remarks>
		public bool Delete(string gemeinkostenID, short mandant)
		{
			// Returns false, without an error, when no rate with this id exists for the mandant.
			return PpsGemeinkostensaetzeItem.Delete(Adapter, gemeinkostenID, mandant);
		}


		#endregion
		#region Set related methods


		/// <summary>
		/// Fetches and returns <see cref="PpsGemeinkostensaetzeSet"/> containing all the records.
		/// </summary>
		public PpsGemeinkostensaetzeSet GetList(short mandant)
		{
			// Returns every overhead rate of one mandant.
			return PpsGemeinkostensaetzeSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Fetches and returns <see cref="PpsGemeinkostensaetzeSet"/> containing all the records.
		/// </summary>
		/// <remarks>If transaction queries are enabled, this will return unflushed changes of a non committed transaction.</remarks>
		public PpsGemeinkostensaetzeSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// With true, uncommitted rate changes of a running transaction can appear in the list.
			return PpsGemeinkostensaetzeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}


		#endregion
	}
}
