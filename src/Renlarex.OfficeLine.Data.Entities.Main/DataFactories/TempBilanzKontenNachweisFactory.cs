/*
 * Wraps the static Create, Fetch and Delete members of TempBilanzKontenNachweisItem and the static
 * Fetch of TempBilanzKontenNachweisSet, adding the inherited Adapter to each call so callers need
 * not hold one. An item is addressed by six values, connID, positionID, bericht, saKto, mandant
 * and formelID, which every single-item method passes on in that order. The list methods take only
 * mandant from that key.
 */
using System.Data.Common;
using System.IO;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
	/// <summary>
	/// TempBilanzKontenNachweisItem
	/// </summary>
	public class TempBilanzKontenNachweisFactory : EntityFactory<TempBilanzKontenNachweisItem, TempBilanzKontenNachweisSet>
	{
		/// <summary>
		/// Passes adapter on to the base class; every method here reads the inherited Adapter
		/// property.
		/// </summary>
		public TempBilanzKontenNachweisFactory(IEntityAdapter adapter) : base(adapter)
		{
		}

		/// <summary>
		/// Create a new TempBilanzKontenNachweisItem
		/// </summary>
		public TempBilanzKontenNachweisItem Create(int connID, short positionID, int bericht, string saKto, short mandant, short formelID)
		{
			return TempBilanzKontenNachweisItem.Create(Adapter, connID, positionID, bericht, saKto, mandant, formelID);
		}

		/// <summary>
		/// Get a specific TempBilanzKontenNachweisItem
		/// </summary>
		public TempBilanzKontenNachweisItem GetItem(int connID, short positionID, int bericht, string saKto, short mandant, short formelID)
		{
			// Same as the overload below with uncommittedSnapshot set to false.
			return TempBilanzKontenNachweisItem.Fetch(Adapter, connID, positionID, bericht, saKto, mandant, formelID, false);
		}

		/// <summary>
		/// Get a specific TempBilanzKontenNachweisItem
		/// </summary>
		public TempBilanzKontenNachweisItem GetItem(int connID, short positionID, int bericht, string saKto, short mandant, short formelID, bool uncommittedSnapshot)
		{
			return TempBilanzKontenNachweisItem.Fetch(Adapter, connID, positionID, bericht, saKto, mandant, formelID, uncommittedSnapshot);
		}

		/// <summary>
		/// Delete a specific TempBilanzKontenNachweisItem
		/// </summary>
		public bool Delete(int connID, short positionID, int bericht, string saKto, short mandant, short formelID)
		{
			// Returns the bool from TempBilanzKontenNachweisItem.Delete unchanged.
			return TempBilanzKontenNachweisItem.Delete(Adapter, connID, positionID, bericht, saKto, mandant, formelID);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBilanzKontenNachweisSet GetList(short mandant)
		{
			// Same as GetList(mandant, false).
			return TempBilanzKontenNachweisSet.Fetch(Adapter, mandant, false);
		}

		/// <summary>
		/// Get all List
		/// </summary>
		public TempBilanzKontenNachweisSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// The flag goes to the set's Fetch exactly as given.
			return TempBilanzKontenNachweisSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
}
