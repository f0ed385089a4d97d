namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;

	/// <summary>
	/// Kontain eine Liste von Formular-Objekten der Tabelle VKBelegarten.
	/// </summary>
	[Serializable]
	public class VKBelegartenSet : EntitySet<VKBelegartenItem>
	{
		#region --- Construction -------------------------------------
		/// <summary>
		/// Erstellt ein neues Objekt der Klasse 'VKBelegartenSet'.
		/// </summary>
		public VKBelegartenSet()
		{
		}
		#endregion

		#region --- Properties -------------------------------------
		/// <summary>
		/// Ermittelt den Entity-Typ des Set-Objektes.
		/// </summary>
		public override Type EntityType
		{
			// This returns the item type, not VKBelegartenSet, and so matches
			// VKBelegartenItem.EntityType.
			get { return typeof(VKBelegartenItem); }
		}
		#endregion

		#region --- Methods -------------------------------------
		/// <summary>
		/// Liefert die Instanz des 'VKBelegartenSet'-Objektes.
		/// </summary>
		/// <param name="adapter">Ein EntityAdapter-Objekt.</param>
		/// <returns>Eine Instanz der Klasse 'VKBelegartenSet'.</returns>
		public static VKBelegartenSet Fetch(IEntityAdapter adapter)
		{
			// This overload always passes false for uncommittedSnapshot.
			return VKBelegartenSet.Fetch(adapter, false);
		}
		/// <summary>
		/// Liefert die Instanz des 'VKBelegartenSet'-Objektes.
		/// </summary>
		/// <param name="adapter">Ein EntityAdapter-Objekt.</param>
		/// <param name="uncommittedSnapshot">Flag welches aussagt, ob der Snapshot der Entity commited werden soll.</param>
		/// <returns>Eine Instanz der Klasse 'VKBelegartenSet'.</returns>
		public static VKBelegartenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// No clause parameter is added, so every VKBelegarten row is requested.
			return VKBelegartenSet.Fetch(adapter, parameters);
		}
		/// <summary>
		/// Liefert die Instanz des 'VKBelegartenSet'-Objektes.
		/// </summary>
		/// <param name="adapter">Ein EntityAdapter-Objekt.</param>
		/// <param name="parameters">Listet die Vergleichsklauseln auf.</param>
		/// <returns>Eine Instanz der Klasse 'VKBelegartenSet'.</returns>
		public static VKBelegartenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegartenSet>(parameters);
		}

		/// <summary>
		/// Sucht ein einzelnes Element in der Liste.
		/// </summary>
		/// <param name="kennzeichen">Der Wert des Schlüssels dieses Datensatzes.</param>
		/// <returns>Liefert das gesuchte Element. Liefert null, wenn Element nicht in der Liste gefunden wurde.</returns>
		public VKBelegartenItem FindItem(String kennzeichen)
		{
			// This searches only the items already loaded into this list by key and queries
			// nothing. It returns null when the list holds no match.
			return base.FindFirst(VKBelegartenItem.KennzeichenFieldID, kennzeichen);
		}
		#endregion
	}
}
